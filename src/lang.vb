' Keeps the active message set in one shared Sentences instance and moves it to and from XML with
' XmlSerializer. SaveLang writes the current set out, and LoadLang replaces it with a locale
' file's contents; both return 0 on success and -1 on failure.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO

Public Class Lang
    Friend Shared s As New Sentences


    Friend Shared Function SaveLang() As Integer

        Dim fs As FileStream = Nothing
        Try
            Dim serializer As New XmlSerializer(GetType(Sentences))
            ' A relative name, so the file lands in the current working directory, and
            ' FileMode.Create overwrites any existing copy.
            fs = New FileStream("dummylang.xml", FileMode.Create)

            serializer.Serialize(fs, s)
            fs.Close()
        Catch
            If fs IsNot Nothing Then fs.Close()
            Return -1
        End Try
    End Function

    Friend Shared Function LoadLang(ByVal locale_symbol As String) As Integer
        Dim fs As FileStream = Nothing
        Try
            Dim serializer As New XmlSerializer(GetType(Sentences))
            fs = New FileStream(frmMain.appdata_local_path & "\" & locale_symbol & ".xml", FileMode.Open)
            Dim settings As New XmlReaderSettings()
            ' With DTDs prohibited and no resolver, a file containing a DOCTYPE throws and ends up
            ' in the catch below.
            settings.DtdProcessing = DtdProcessing.Prohibit
            settings.XmlResolver = Nothing
            Dim reader As XmlReader = XmlReader.Create(fs, settings)

            s = serializer.Deserialize(reader)
            fs.Close()
            If s Is Nothing Then Return -1
        Catch ex As Exception
            If fs IsNot Nothing Then fs.Close()
            ' Unlike SaveLang, a failed load is reported to the user here.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Return -1
        End Try


    End Function

End Class
