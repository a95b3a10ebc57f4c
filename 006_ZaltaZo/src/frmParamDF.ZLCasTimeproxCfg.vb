' Reads daylight-saving start and end settings from the Timeprox configuration text file into
' gParamXMLConfig, and shows an "HH:MM" string in a netTimeBox. NacitajZLCasTimeproxCfg scans the
' file for four labelled lines and passes each one to VratCasDatumStr5. The parsed values are also
' kept in the form's mWSdate, mWStime, mSWdate and mSWtime.
Imports ZaltaZo.DA, ZaltaZo.DF, ZaltaZo.modDAKUMTrans, ZaltaZo.ST, ZaltaZo.TEXTY, ZaltaZo.UcelTrans
Imports System.IO

Partial Public Class frmParamDF
    Inherits Form

#Region "Premenne formulara (Private)"

    'Premenne formulara

#End Region

#Region "Metody formulara a udalostí"

    Public Sub NacitajZLCasTimeproxCfg()

        If Not File.Exists(gParamXMLConfig.FileTimeproxCfg) Then Exit Sub
        Dim tReader As StreamReader
        Try
            tReader = File.OpenText(gParamXMLConfig.FileTimeproxCfg)
            ' The first line is read but never checked, so a label on it is not recognised.
            Dim Line As String = tReader.ReadLine()
            Do While tReader.Peek >= 0
                Line = tReader.ReadLine()
                If InStr(Line, "Date of daylight savings begins") > 0 Then
                    mWSdate = VratCasDatumStr5(Line)
                    ' Only a 5-character value is split: for example, "28.03" gives WSD "28" from
                    ' characters 1–2 and WSM "03" from characters 4–5. Any other value clears both
                    ' fields.
                    If mWSdate <> "" And Len(mWSdate) = 5 Then
                        gParamXMLConfig.WSD = Mid(mWSdate, 1, 2)
                        gParamXMLConfig.WSM = Mid(mWSdate, 4, 2)
                    Else
                        gParamXMLConfig.WSD = ""
                        gParamXMLConfig.WSM = ""
                    End If
                End If
                If InStr(Line, "Time of daylight savings begins") > 0 Then
                    mWStime = VratCasDatumStr5(Line)
                    ' The time string is stored as returned, without any length or range check.
                    gParamXMLConfig.WST = mWStime
                End If
                If InStr(Line, "Date of daylight savings ends") > 0 Then
                    mSWdate = VratCasDatumStr5(Line)
                    If mSWdate <> "" And Len(mSWdate) = 5 Then
                        gParamXMLConfig.SWD = Mid(mSWdate, 1, 2)
                        gParamXMLConfig.SWM = Mid(mSWdate, 4, 2)
                    Else
                        gParamXMLConfig.SWD = ""
                        gParamXMLConfig.SWM = ""
                    End If
                End If
                If InStr(Line, "Time of daylight savings ends") > 0 Then
                    mSWtime = VratCasDatumStr5(Line)
                    gParamXMLConfig.SWT = mSWtime
                End If
            Loop

        Catch ex As Exception
        Finally
            ' If OpenText throws, tReader is still Nothing, so it is closed only when it was
            ' opened.
            If tReader IsNot Nothing Then tReader.Close()
        End Try
    End Sub

    Private Sub ZobrazCas(CasString As String, ByRef EditCas As netTimeBox)
        ' For example, "07:30" sets the box to 07:30:00. Non-numeric or out-of-range parts leave
        ' the box unchanged.
        If Len(CasString) = 5 Then
            Dim vh As String = Mid(CasString, 1, 2)
            Dim vm As String = Mid(CasString, 4, 2)
            If IsNumeric(vh) And IsNumeric(vm) Then
                If CInt(vh) >= 0 And CInt(vh) < 24 And CInt(vm) >= 0 And CInt(vm) < 60 Then
                    Dim vasCas As DateTime
                    vasCas = TimeSerial(CInt(vh), CInt(vm), 0)
                    EditCas.TimeValue = vasCas
                End If
            End If
        End If

    End Sub


#End Region

End Class
