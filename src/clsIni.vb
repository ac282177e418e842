Imports System.IO

Public Class clsIni

    Public strFilePath As String

    Public Sub New(ByVal p_strFilePath As String)
        strFilePath = p_strFilePath
    End Sub

    ''' <summary>
    ''' Write to INI File
    ''' </summary>
    Public Sub WriteIni( _
        ByVal strGroup As String, _
        ByVal strKoumoku As String, _
        ByVal strValue As String)

        Dim blnExistsFlg As Boolean = False
        Dim f_strGData As String
        Dim f_strLine As String
        Dim f_strGDataNew As String = ""
        Dim f_aryBuf() As String
        Dim f_objString As StringReader

        ' Get GroupData
        f_strGData = GetGroupData(strGroup)

        If f_strGData <> "" Then

            ' GroupData exist
            ' Get AllData (for using StringReader)
            f_objString = New StringReader(f_strGData)
            f_strLine = f_objString.ReadLine()

            ' Search Step
            Do Until f_strLine Is Nothing

                ' Get Search Data
                f_aryBuf = f_strLine.Split(New Char() {"="c})

                If f_aryBuf(0) = strKoumoku Then
                    ' Exists Flag ON
                    blnExistsFlg = True
                    ' Update Data
                    f_strGDataNew = f_strGDataNew & strKoumoku & "=" & strValue & vbCrLf
                Else
                    ' Add Data
                    f_strGDataNew = f_strGDataNew & f_strLine & vbCrLf
                End If

                ' Next Search
                f_strLine = f_objString.ReadLine()

            Loop

        End If

        ' Add Record
        If blnExistsFlg = False Then
            f_strGDataNew = f_strGDataNew & strKoumoku & "=" & strValue & vbCrLf
        End If

        ' Write GroupData
        WriteGroupData(strGroup, f_strGDataNew)

    End Sub

    ''' <summary>
    ''' Read from INI File
    ''' </summary>
    Public Function ReadIni(ByVal strGroup As String, ByVal strKoumoku As String) As String
        Dim f_strLine As String
        Dim f_strGData As String
        Dim f_objString As StringReader
        Dim f_aryBuf() As String

        ' If INI File not exist
        If File.Exists(strFilePath) = False Then
            Return ""
        End If

        ' Get GroupData
        f_strGData = GetGroupData(strGroup)

        ' If GroupData not exist
        If f_strGData = "" Then
            Return ""
        End If

        ' GroupData exist
        ' Get AllData (for using StringReader)
        f_objString = New StringReader(f_strGData)
        f_strLine = f_objString.ReadLine()

        ' search Step
        Do Until f_strLine Is Nothing

            ' Get Search Data
            f_aryBuf = f_strLine.Split(New Char() {"="c})

            ' Data Match? (the value is everything after the first "=", empty when there is none)
            If f_aryBuf(0) = strKoumoku Then
                Return Mid(f_strLine, strKoumoku.Length + 2)
            End If

            ' Next Search
            f_strLine = f_objString.ReadLine()

        Loop

        Return ""

    End Function

    ''' <summary>
    ''' 对应组数据的全文获取
    ''' </summary>
    ''' <param name="strGroup">组名</param>
    ''' <returns>组数据</returns>
    Public Function GetGroupData(ByVal strGroup As String) As String

        Dim strLine As String
        Dim strAllData As String
        Dim objString As StringReader
        Dim objStream As StreamReader
        Dim blnExistsFlg As Boolean = False
        Dim strRetData As String = ""

        ' If INI File not exist
        If File.Exists(strFilePath) = False Then
            Return ""
        End If

        ' Get AllData
        objStream = New StreamReader(strFilePath, Text.Encoding.GetEncoding("Shift_JIS"))
        strAllData = objStream.ReadToEnd()
        If strAllData <> "" Then

            ' Get First Line (for using StringReader)
            objString = New StringReader(strAllData)
            strLine = objString.ReadLine()

            ' Serach Step
            Do Until strLine Is Nothing

                ' If read first line
                If strLine <> "" Then

                    ' Line is Group Name Line ?
                    If Left(strLine, 1) = "[" And Right(strLine, 1) = "]" Then

                        ' Is Target GroupName Line?
                        If strLine.Substring(1, strLine.Length - 2) = strGroup Then
                            ' Change Target Flag ON
                            blnExistsFlg = True
                        Else
                            ' On the Target => Exit Search Step
                            If blnExistsFlg = True Then
                                Exit Do
                            End If

                        End If

                    Else

                        '  Get Target Group Data
                        If blnExistsFlg = True Then
                            If strRetData = "" Then
                                strRetData = strLine
                            Else
                                strRetData = strRetData & vbCrLf & strLine
                            End If
                        End If

                    End If

                End If

                ' Next Search
                strLine = objString.ReadLine()

            Loop

        End If

        objStream.Close()

        Return strRetData

    End Function

    ''' <summary>
    ''' 覆盖组信息
    ''' </summary>
    ''' <param name="strGroup">组名</param>
    ''' <param name="strValue">仅仅是组的信息，</param>
    Public Sub WriteGroupData(ByVal strGroup As String, ByVal strValue As String)

        Dim f_blnExistsFlg As Boolean = False
        Dim f_strLine As String
        Dim f_strAllData As String
        Dim f_objString As StringReader
        Dim f_objStream As StreamReader
        Dim f_objWriter As StreamWriter
        Dim f_blnOutputFlg As Boolean

        ' Read&Close
        If File.Exists(strFilePath) = True Then

            ' Read Steram Open
            f_objStream = New StreamReader(strFilePath, Text.Encoding.GetEncoding("Shift_JIS"))
            f_strAllData = f_objStream.ReadToEnd()
            f_objStream.Close()

            ' Write Stream Open
            f_objWriter = New StreamWriter(strFilePath, False, Text.Encoding.GetEncoding("Shift_JIS"))

            ' Data Exists?
            If f_strAllData <> "" Then

                ' Get First Line (Get AllData)
                f_objString = New StringReader(f_strAllData)
                f_strLine = f_objString.ReadLine()

                ' Serach Step
                Do Until f_strLine Is Nothing

                    ' If read first line
                    If f_strLine <> "" Then

                        ' Line is Group Name Line ?
                        If Left(f_strLine, 1) = "[" And Right(f_strLine, 1) = "]" Then

                            ' Is Target GroupName Line?
                            If f_strLine.Substring(1, f_strLine.Length - 2) = strGroup Then
                                ' Change Target Flag ON
                                f_blnExistsFlg = True
                                ' Target Grou Name Output
                                f_objWriter.Write(f_strLine & vbCrLf)
                                ' Write Data
                                f_objWriter.Write(strValue & vbCrLf)
                                ' Group Data Written
                                f_blnOutputFlg = True
                            Else
                                ' Change Target Flag OFF
                                f_blnExistsFlg = False
                                ' Output Other Group Name
                                f_objWriter.Write(f_strLine & vbCrLf)
                            End If
                        Else
                            ' Other Group Data Output
                            If f_blnExistsFlg = False Then
                                f_objWriter.Write(f_strLine & vbCrLf)
                            End If

                        End If

                    End If

                    ' Next Search
                    f_strLine = f_objString.ReadLine()

                Loop

            End If

            ' Write Steram Close
            f_objWriter.Close()

        End If

        ' Group Add ?
        If f_blnOutputFlg = False Then

            ' Write Stream Open(Append Mode)
            f_objWriter = New StreamWriter(strFilePath, True, Text.Encoding.GetEncoding("Shift_JIS"))

            ' Group Name Output
            f_objWriter.Write("[" & strGroup & "]" & vbCrLf)

            ' Value Output
            f_objWriter.Write(strValue)

            ' Write Steram Close
            f_objWriter.Close()

        End If

    End Sub

    Public Property IniFileName() As String
        ' Get
        Get
            Return strFilePath
        End Get
        ' Set
        Set(ByVal Value As String)
            strFilePath = Value
        End Set
    End Property

End Class
