Namespace Global.Selverix
    ''' <summary>
    ''' General UI strings.
    ''' </summary>
    Public NotInheritable Class Text
        Public Const Item As String = "Item"
        ''' <summary>
        ''' Date and Erase are Visual Basic keywords, so these two constants must be declared in
        ''' brackets.
        ''' </summary>
        Public Const [Date] As String = "Date"
        Public Const Time As String = "Time"
        Public Const Range As String = "Range"
        Public Const Reading As String = "Reading"
        Public Const SaveFile As String = "Save File"
        Public Const WriteFileError As String = "Write file error"
        Public Const [Erase] As String = "Erase"
        Public Const EraseWarning As String = "All records stored in the meter will be erased. Continue?"
        Public Const UnknownFileFormat As String = "The file is not of the expected type."
        Public Const FileCutShort As String = "The file is shorter than its header announces; it may have been cut short."

        ''' <summary>
        ''' The three message builders share one pattern: the file name is put between double quotes
        ''' (doubled inside the literal), and the sentence goes through WithReason.
        ''' </summary>
        Public Shared Function GetOpenFileErrorMessage(fileName As String, ex As Exception) As String
            Return WithReason(String.Format("Cannot open the file ""{0}"".", fileName), ex)
        End Function

        Public Shared Function GetWriteFileErrorMessage(fileName As String, ex As Exception) As String
            Return WithReason(String.Format("Cannot write the file ""{0}"".", fileName), ex)
        End Function

        Public Shared Function GetFileDataErrorMessage(fileName As String, ex As Exception) As String
            Return WithReason(String.Format("The data in the file ""{0}"" are not valid.", fileName), ex)
        End Function

        ''' <summary>
        ''' The exception's message goes on a second line after CRLF, and with ex Nothing only the
        ''' sentence is returned, so GetWriteFileErrorMessage("log.sound", Nothing) gives just:
        ''' Cannot write the file "log.sound".
        ''' </summary>
        Private Shared Function WithReason(message As String, ex As Exception) As String
            Return If(ex Is Nothing, message, message & vbCrLf & ex.Message)
        End Function
    End Class
End Namespace
