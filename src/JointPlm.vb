' Saves and loads the servo_st_en angle-to-servo table, and loads bone lengths and servo_min_max
' limits, as comma-separated text. Each section is a name line followed by one line per row: a
' field name, then its numbers. fread_convtab reads the layout fwrite_convtab writes. fread_pal
' fills the bone_length values that coo2servo3ax uses as link lengths.
Imports System
Imports System.IO
Imports edu_arm1_vb.frmUtils

Public Class JointPlm
    Public Shared Sub fwrite_convtab(ByVal pal_fname As String)
        ' si is never set, so it stays 0 and only side 0 is written.
        Dim si As Integer
        Dim fi As Integer
        Dim di As Integer

        Dim pal_r As Integer = 95
        Dim pal_w As Integer = 96
        Dim text_w As String
        text_w = ""
        ' Only an existing file is written, and OpenMode.Output replaces its contents.
        If File.Exists(pal_fname) Then
            FileOpen(pal_w, pal_fname, OpenMode.Output)
            PrintLine(pal_w, servo_st_en_area_name(si, 0))
            For fi = 0 To 7
                text_w = servo_st_en_field_name(si, fi)
                For di = 0 To 5
                    ' Values are separated by ", ". On reading the split is on the comma, and Val
                    ' skips the space.
                    text_w = text_w & ", "
                    text_w = text_w & Format(servo_st_en(si, fi, di))
                Next
                PrintLine(pal_w, text_w)
            Next
            FileClose(pal_w)
        Else
            MsgBox(pal_fname & "ファイルが見つかりません。")
        End If

    End Sub
    Public Shared Sub fread_convtab(ByVal pal_fname As String)
        Dim line_text As String
        Dim barr() As String
        Dim si As Integer
        Dim fi As Integer
        Dim di As Integer

        Dim pal_r As Integer = 95
        Dim pal_w As Integer = 96

        If File.Exists(pal_fname) Then
            FileOpen(pal_r, pal_fname, OpenMode.Input)
            ' Each of the eight lines needs seven comma-separated parts. A shorter one raises an
            ' exception, which reaches the caller after Finally closes the file.
            Try
                servo_st_en_area_name(si, 0) = LineInput(pal_r)
                For fi = 0 To 7
                    line_text = LineInput(pal_r)
                    barr = line_text.Split(CChar(","))
                    servo_st_en_field_name(si, fi) = barr(0)
                    For di = 0 To 5
                        servo_st_en(si, fi, di) = Val(barr(di + 1))
                    Next
                Next
            Finally
                FileClose(pal_r)
            End Try
        Else
            MsgBox(pal_fname & "ファイルが見つかりません。")
        End If

    End Sub

    ''' <summary>
    ''' Reads a bone section (a name line, then two name-and-length lines) and then a servo_min_max
    ''' section (a name line, then eight lines of a name and two values), all into row 0. Val turns
    ''' text that is not a number into 0.
    ''' </summary>
    Public Shared Sub fread_pal(ByVal pal_fname As String)
        Dim line_text As String
        Dim barr() As String
        Dim ai As Integer
        Dim fi As Integer
        Dim di As Integer

        Dim pal_r As Integer = 95
        Dim pal_w As Integer = 96
        ai = 0

        If File.Exists(pal_fname) Then
            FileOpen(pal_r, pal_fname, OpenMode.Input)
            Try
                bone_area_name(ai) = LineInput(pal_r)
                For fi = 0 To 1
                    line_text = LineInput(pal_r)
                    barr = line_text.Split(CChar(","))
                    bone_field_name(ai, fi) = barr(0)
                    bone_length(ai, fi) = Val(barr(1))
                Next

                servo_min_max_area_name(ai, 0) = LineInput(pal_r)
                For fi = 0 To 7
                    line_text = LineInput(pal_r)
                    barr = line_text.Split(CChar(","))
                    servo_min_max_field_name(ai, fi) = barr(0)
                    For di = 0 To 1
                        servo_min_max(ai, fi, di) = Val(barr(di + 1))
                    Next
                Next

            Finally
                FileClose(pal_r)
            End Try
        Else
            MsgBox(pal_fname & "ファイルが見つかりません。")
        End If
    End Sub

End Class
