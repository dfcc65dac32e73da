' Stand-in for Microsoft Word (a host program that cannot be had here), reached by late binding:
' under Mono, CreateObject("Word.Application") returns the class below marked with that ProgId.
' Only the members the project calls exist. Document.PrintOut sends the opened file unchanged to
' CUPS with `lp` (to ActivePrinter when one was set, else to the default printer) and throws when
' lp fails.
Namespace WordApplication

    ''' <summary>The Word program.</summary>
    <System.Runtime.InteropServices.ProgId("Word.Application")>
    Public Class Application
        Private ReadOnly _documents As Documents

        Public Sub New()
            _documents = New Documents(Me)
        End Sub

        ''' <summary>Has no effect.</summary>
        Public Property Visible As Boolean

        ''' <summary>The CUPS queue PrintOut uses; "" (the start value) means the default printer.</summary>
        Public Property ActivePrinter As String = ""

        Public ReadOnly Property Documents As Documents
            Get
                Return _documents
            End Get
        End Property

        ''' <summary>Has nothing to release.</summary>
        Public Sub Quit()
        End Sub
    End Class

    ''' <summary>The program's documents.</summary>
    Public Class Documents
        Private ReadOnly _app As Application

        Friend Sub New(app As Application)
            _app = app
        End Sub

        ''' <summary>Opens a file; throws FileNotFoundException when it does not exist.</summary>
        Public Function Open(FileName As Object) As Document
            Dim path As String = CStr(FileName)
            If Not IO.File.Exists(path) Then Throw New IO.FileNotFoundException("Document not found.", path)
            Return New Document(_app, path)
        End Function
    End Class

    ''' <summary>An opened document.</summary>
    Public Class Document
        Private ReadOnly _app As Application
        Private ReadOnly _path As String

        Friend Sub New(app As Application, path As String)
            _app = app
            _path = path
        End Sub

        Public ReadOnly Property ActiveWindow As New Window()

        ''' <summary>Sends the file to the printer with lp; throws when lp cannot be run or fails.</summary>
        Public Sub PrintOut()
            Dim args As String = ""
            If Not String.IsNullOrEmpty(_app.ActivePrinter) Then args = "-d " & Quote(_app.ActivePrinter) & " "
            args &= "-- " & Quote(IO.Path.GetFullPath(_path))

            Dim psi As New ProcessStartInfo("lp", args) With {
                .UseShellExecute = False,
                .RedirectStandardOutput = True,
                .RedirectStandardError = True}
            Using p As Process = Process.Start(psi)
                Dim output As String = p.StandardOutput.ReadToEnd()
                Dim errors As String = p.StandardError.ReadToEnd()
                p.WaitForExit()
                If p.ExitCode <> 0 Then
                    Throw New InvalidOperationException("lp " & args & " failed (exit code " & p.ExitCode & "): " & (errors & output).Trim())
                End If
            End Using
        End Sub

        ''' <summary>Has nothing to release.</summary>
        Public Sub Close()
        End Sub

        ''' <summary>One argument in double quotes, as Mono splits ProcessStartInfo.Arguments.</summary>
        Private Shared Function Quote(s As String) As String
            Return """" & s.Replace("\", "\\").Replace("""", "\""") & """"
        End Function
    End Class

    ''' <summary>A document's window; Visible has no effect.</summary>
    Public Class Window
        Public Property Visible As Boolean
    End Class

End Namespace
