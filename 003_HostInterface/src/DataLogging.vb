Imports System.IO

''' <summary>
''' Keeps the name of the current log file between calls, so StartDataLogging must succeed before
''' UpdateDataLog can append to it.
''' </summary>
Module DataLogging

    ''' <summary>
    ''' Stays empty until StartDataLogging builds a name, so UpdateDataLog fails its File.Exists
    ''' check if logging was never started.
    ''' </summary>
    Private strFilename As String = String.Empty

    ' ************************************************************************************************************************************
    Function StartDataLogging() As Boolean
        ' Create a new data file to capture the displayed information.
        '
        ' Returns:
        '   Boolean - True if operation is successful, otherwise false.

        Try
            ' Check if the path to the files exists
            If Directory.Exists(FormMain.m_strLogFiles) = False Then
                ' create the directory
                Directory.CreateDirectory(FormMain.m_strLogFiles)
            End If

            ' set the file path name
            strFilename = FormMain.m_strLogFiles & "\" & "DataLog "

            ' Add the date to the filename
            strFilename &= Now.ToString()

            ' Replace the slashes and colons from the date with dashes
            Dim strPath As String = strFilename.Substring(0, strFilename.LastIndexOf("DataLog "))
            ' The folder is kept as it is, so a drive colon or a "/" in its path survives the
            ' replacement below.
            Dim strTmp As String = strFilename.Substring(strFilename.LastIndexOf("DataLog "))
            ' Now.ToString() follows the current culture, and its "/" and ":" separators are not
            ' allowed in file names.
            strTmp = Replace(strTmp, "/", "-")
            strTmp = Replace(strTmp, ":", "-")

            ' Add .csv to the name of the file
            strTmp &= ".csv"

            strFilename = strPath & strTmp

            ' Open the datalog file
            Using MyFile As StreamWriter = File.CreateText(strFilename)

                ' Add the heading
                MyFile.WriteLine("Time,Input A,Input B,Equation,Alarm,Dig 1,Dig 2,Relay 1,Relay 2")

                ' Close the StreamWriter
                MyFile.Flush()
                MyFile.Close()
            End Using

            ' Start the logging okay
            Return True

        Catch Ex As Exception
            MsgBox(Ex.Message, MsgBoxStyle.Exclamation, "StartDataLogging")
            Return False

        End Try

    End Function

    ' **************************************************************************************************************************************************************************************
    Function UpdateDataLog(ByRef strOutputLine As String) As Boolean
        ' Update the loggging file, adding the the new output line
        ' and the current time.
        '
        ' Returns:
        '   Boolean - True if operation is successful, otherwise false.

        Try
            ' Make sure the file still exists, it should have been created on start logging
            If File.Exists(strFilename) = False Then
                ' File does not exist, an unexpected error has probably occured.
                MsgBox("Log File Error", MsgBoxStyle.Exclamation, "UpdateDataLog")
                Return False
            End If

            ' Open the datalog file
            Using MyFile As StreamWriter = File.AppendText(strFilename)

                ' Add in the output line
                MyFile.WriteLine(System.DateTime.Now.ToString() & "," & strOutputLine)

                ' Close the StreamWriter
                MyFile.Flush()
                ' The file is reopened and closed for every line, so nothing holds it open between
                ' readings.
                MyFile.Close()
            End Using

            Return True

        Catch Ex As Exception
            MsgBox(Ex.Message, MsgBoxStyle.Exclamation, "UpdateDataLog")
            Return False

        End Try

    End Function

End Module
