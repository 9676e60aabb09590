' Saves the card scan shown in PictureBoxCarte to disk for one row of the card table, using
' options from Global_Variables to choose the encoder, the PNG bit depth, the target folder and
' whether existing files are replaced. The encoder and its parameters are chosen first from the
' ending of the format option. For PNG, the displayed image is then replaced by a copy in the
' chosen pixel format, and only after that is the file written. Status codes go to Set_Status
' through Invoke, and the shared flags _status, _source_changed and _saved steer and record the
' outcome.
Imports System.Drawing.Imaging

Partial Public Class FenetrePrincipale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ii indexes the card table row and is passed on to Set_Status; edition, nameID and variation
    ''' are concatenated, in that order, into the file name.
    ''' </summary>
    Private Sub Save_scan(ByVal ii As Integer, ByVal edition As String, ByVal nameID As String, ByVal variation As String)
        Dim row As DataRow = MasterBaseDataSet.Tables("card").Rows(ii)
        Dim EncoderParams As Object = New EncoderParameters(1)
        Dim myImageCodecInfo As ImageCodecInfo
        Dim myEncoderParameter As Object
        Dim strFilename As String
        ' The format option doubles as the file extension, so its ending selects JPEG, PNG or
        ' neither.
        If Global_Variables.Options_Scan_Format.Value.EndsWith(".jpg") Then
            myImageCodecInfo = GetEncoderInfo("image/jpeg")
            ' For JPEG the quality option goes straight to the encoder's quality parameter.
            myEncoderParameter = New EncoderParameter(Encoder.Quality, Global_Variables.Options_Scan_Quality.Value)
            EncoderParams = New EncoderParameters(1)
            EncoderParams.Param(0) = myEncoderParameter
        ElseIf Global_Variables.Options_Scan_Format.Value.EndsWith(".png") Then
            myImageCodecInfo = GetEncoderInfo("image/png")
            myEncoderParameter = New EncoderParameter(Encoder.ColorDepth, 32)
            EncoderParams = New EncoderParameters(1)
            EncoderParams.Param(0) = myEncoderParameter

            Dim bmp As System.Drawing.Bitmap = CType(PictureBoxCarte.Image, System.Drawing.Bitmap)
            Dim pos As New System.Drawing.Point(0, 0)
            Dim rect As New System.Drawing.Rectangle(pos, PictureBoxCarte.Image.Size)


            ' The 0 to 100 quality option is mapped to a bit depth: 0 gives 1, up to 25 gives 4,
            ' up to 50 gives 8, up to 75 gives 16, below 100 gives 24, and 100 gives 32. For
            ' example, 60 falls in the fourth range and yields 16, so Format16bppArgb1555.
            Dim quality As Integer
            If Global_Variables.Options_Scan_Quality.Value = 0 Then
                quality = 1
            ElseIf Global_Variables.Options_Scan_Quality.Value > 0 And Global_Variables.Options_Scan_Quality.Value <= 25 Then
                quality = 4
            ElseIf Global_Variables.Options_Scan_Quality.Value > 25 And Global_Variables.Options_Scan_Quality.Value <= 50 Then
                quality = 8
            ElseIf Global_Variables.Options_Scan_Quality.Value > 50 And Global_Variables.Options_Scan_Quality.Value <= 75 Then
                quality = 16
            ElseIf Global_Variables.Options_Scan_Quality.Value > 75 And Global_Variables.Options_Scan_Quality.Value < 100 Then
                quality = 24
            ElseIf Global_Variables.Options_Scan_Quality.Value = 100 Then
                quality = 32
            End If

            Dim format As PixelFormat
            If quality = 1 Then format = PixelFormat.Format1bppIndexed
            If quality = 4 Then format = PixelFormat.Format4bppIndexed
            If quality = 8 Then format = PixelFormat.Format8bppIndexed
            If quality = 16 Then format = PixelFormat.Format16bppArgb1555
            If quality = 24 Then format = PixelFormat.Format24bppRgb
            If quality = 32 Then format = PixelFormat.Format32bppArgb
            ' Clone copies the whole image into the new pixel format. The copy replaces the
            ' displayed image before the old bitmap is disposed, so the save below reads the
            ' converted image.
            Dim cln As System.Drawing.Bitmap = bmp.Clone(rect, format)

            PictureBoxCarte.Image = cln
            bmp.Dispose()
        End If

        ' A _status of 0 writes no file, reports status "0" and still marks the card as saved.
        If _status = 0 Then
            If Global_Variables.Options_Scan_ShowStatus.Value Then
                Invoke(New deleg3(AddressOf Set_Status), ii, "0")
            End If
            _saved = True
        Else
            ' The directory is joined directly to the name parts, so any path separator must
            ' already be in it. The format value also serves as the file extension. The image
            ' encoder takes the name as given, so "\" becomes the system's separator.
            strFilename = Replace(Global_Variables.Options_Scan_Directory.Value & edition & nameID & variation & Global_Variables.Options_Scan_Format.Value, "\", IO.Path.DirectorySeparatorChar)
            ' When the file exists and Options_Scan_NotOverwrite is set, nothing is written and no
            ' status is sent, yet _saved is still set below.
            If System.IO.File.Exists(strFilename) Then
                If Not Global_Variables.Options_Scan_NotOverwrite.Value Then
                    PictureBoxCarte.Image.Save(strFilename, myImageCodecInfo, EncoderParams)
                    ' Status "1" is reported when _source_changed is set, otherwise "4"; the same
                    ' choice follows a fresh save below.
                    If _source_changed Then
                        If Global_Variables.Options_Scan_ShowStatus.Value Then
                            Invoke(New deleg3(AddressOf Set_Status), ii, "1")
                        End If
                    Else
                        If Global_Variables.Options_Scan_ShowStatus.Value Then
                            Invoke(New deleg3(AddressOf Set_Status), ii, "4")
                        End If
                    End If
                End If
            Else
                ' A file that does not exist yet is written whatever the overwrite option says.
                PictureBoxCarte.Image.Save(strFilename, myImageCodecInfo, EncoderParams)
                If _source_changed Then
                    If Global_Variables.Options_Scan_ShowStatus.Value Then
                        Invoke(New deleg3(AddressOf Set_Status), ii, "1")
                    End If
                Else
                    If Global_Variables.Options_Scan_ShowStatus.Value Then
                        Invoke(New deleg3(AddressOf Set_Status), ii, "4")
                    End If
                End If
            End If
            _saved = True
        End If
    End Sub

End Class
