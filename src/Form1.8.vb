' Parses a comma-separated test record into a truncated value shown in a label, and sizes a guide
' preview rectangle. ParseTestData splits testdata into numbered fields. gload scales the guide
' coordinates by how much ImageKit3's bitmap is enlarged against its control. It then fits a
' rectangle with ImageKit1's aspect ratio inside GuideWidth by GuideHeight, shrinks it until it
' clears the cline controls, and centres it. Its results go to shared form fields.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Sub ParseTestData()
        ' Fields are numbered from 1 at each comma, so index 0 stays unused and at most ten fields
        ' fit.
        Dim aa(10) As String
        Dim ii As Object = 1
        Dim data As String = testdata
        Dim i As Integer
        For i = 1 To Len(data)
            If "," = Mid(data, i, 1) Then
                ii = ii + 1
            Else
                aa(ii) = aa(ii) & Mid(data, i, 1)
            End If
        Next
        Dim si As Double
        ' Field 3 times field 4 over field 2; for "a,4,10,3" this is 10*(3/4)=7.5, which Fix
        ' truncates to 7.
        si = CType(aa(3), Double) * (CType(aa(4), Double) / CType(aa(2), Double))
        si = Fix(si)
        Label13.Text = CType(si, String)
        aa = New String(10) {}
    End Sub
    Sub gload()
        ' Bitmap height per displayed pixel, used to turn control positions and format coordinates
        ' into image pixels.
        GuideMargin = ImageKit3.Image.Height / ImageKit3.Height
        GuideX = CType(GuideXCoords(GuideFormat) * GuideMargin, Integer)
        GuideY = CType(GuideYCoords(GuideFormat) * GuideMargin, Integer)

        If ImageKit1.ImageWidth >= ImageKit1.ImageHeight Then
            If GuideWidth >= GuideHeight Then

                ' Letterbox fit: with a 300x200 image and a 400x200 guide, 400 exceeds
                ' 200*1.5=300, so the preview becomes 300x200.
                If GuideWidth > GuideHeight * (ImageKit1.ImageWidth / ImageKit1.ImageHeight) Then
                    GuideWidthPreview = CType(GuideHeight * (ImageKit1.ImageWidth / ImageKit1.ImageHeight), Integer)
                    GuideHeightPreview = GuideHeight
                Else
                    GuideWidthPreview = GuideWidth
                    GuideHeightPreview = CType(GuideWidth * (ImageKit1.ImageHeight / ImageKit1.ImageWidth), Integer)
                End If

            ElseIf GuideWidth < GuideHeight Then
                If GuideHeight > ((GuideWidth * ImageKit1.ImageHeight) / ImageKit1.ImageWidth) Then
                    GuideWidthPreview = GuideWidth
                    GuideHeightPreview = CType(GuideWidth * (ImageKit1.ImageHeight / ImageKit1.ImageWidth), Integer)

                Else
                    GuideWidthPreview = CType(GuideHeight * (ImageKit1.ImageWidth / ImageKit1.ImageHeight), Integer)
                    GuideHeightPreview = GuideHeight

                End If

            End If
        ElseIf ImageKit1.ImageWidth < ImageKit1.ImageHeight Then
            If GuideWidth >= GuideHeight Then

                If GuideWidth > GuideHeight * (ImageKit1.ImageWidth / ImageKit1.ImageHeight) Then
                    GuideWidthPreview = CType(GuideHeight * (ImageKit1.ImageWidth / ImageKit1.ImageHeight), Integer)
                    GuideHeightPreview = GuideHeight
                Else
                    GuideWidthPreview = GuideWidth
                    GuideHeightPreview = CType(GuideWidth * (ImageKit1.ImageHeight / ImageKit1.ImageWidth), Integer)
                End If

            ElseIf GuideWidth < GuideHeight Then
                If GuideHeight > GuideWidth * (ImageKit1.ImageHeight / ImageKit1.ImageWidth) Then
                    GuideWidthPreview = GuideWidth
                    GuideHeightPreview = CType(GuideWidth * (ImageKit1.ImageHeight / ImageKit1.ImageWidth), Integer)
                Else
                    GuideWidthPreview = CType(GuideHeight * (ImageKit1.ImageWidth / ImageKit1.ImageHeight), Integer)
                    GuideHeightPreview = GuideHeight

                End If


            End If
        End If

        ' Shrinks the preview while it, placed 15 pixels inside cline6 or cline1, would reach 15
        ' pixels short of cline4 or cline2.
        Do While ((Math.Round((cline6.Left + 15) * GuideMargin) + GuideWidthPreview >= Math.Round((cline4.Left - 15) * GuideMargin)) Or (Math.Round((cline1.Top + 15) * GuideMargin) + GuideHeightPreview >= Math.Round((cline2.Top - 15) * GuideMargin)))
            Dim lastWidthPreview As Integer = GuideWidthPreview
            Dim lastHeightPreview As Integer = GuideHeightPreview
            GuideWidthPreview = GuideWidthPreview * 0.9
            GuideHeightPreview = GuideHeightPreview * 0.9
            ' Integer rounding can stall the shrink, as 4*0.9=3.6 rounds back to 4, so the loop
            ' stops when neither size changes.
            If GuideWidthPreview = lastWidthPreview And GuideHeightPreview = lastHeightPreview Then Exit Do
        Loop
        ' Offsets that centre the preview inside the guide area.
        GuideXPreview = CType((GuideWidth - GuideWidthPreview) / 2, Integer)
        GuideYPreview = CType((GuideHeight - GuideHeightPreview) / 2, Integer)

    End Sub




End Class
