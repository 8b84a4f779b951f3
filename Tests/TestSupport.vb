Imports System.Reflection

''' <summary>
''' What the tests share: the program's registry key, a main window made as modFunctions.main makes
''' it, calls to the program's private members, and data files restored after a test changes them.
''' </summary>
Public Module TestSupport

    ''' <summary>Seeds the key the installer makes; frmMain's constructor and Init read it.</summary>
    Public Sub SeedRegistry()
        Using key = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\NORBETEC\DKG307")
            If key.GetValue("s_ver") Is Nothing Then
                key.SetValue("l_tr", False)
                key.SetValue("l_en", True)
                key.SetValue("l_de", False)
                key.SetValue("s_con", 0)
                key.SetValue("s_upd", Now.ToString("dd.MM.yyyy"))
                key.SetValue("s_ver", "2.026")
            End If
        End Using
    End Sub

    Private window As frmMain

    ''' <summary>
    ''' The main window after its Load (Init), as the program shows it. The program makes one, which
    ''' holds the log file open until it closes, so the tests share it; a new one follows a closed one.
    ''' </summary>
    Public Function MainWindow() As frmMain
        If window Is Nothing OrElse window.IsDisposed Then
            SeedRegistry()
            Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
            modFunctions.saveOptions = True
            window = New frmMain
            modFunctions.mainForm = window
            window.Show()
        End If
        Return window
    End Function

    ''' <summary>
    ''' Runs action while closing each message box it opens (a person would click OK); returns their
    ''' texts.
    ''' </summary>
    Public Function MessagesOf(ByVal action As Action) As List(Of String)
        Dim texts As New List(Of String)
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    For Each open As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                        If open.GetType().Name.Contains("MessageBox") Then
                                            ' Mono draws the message itself and keeps it in a field of the form.
                                            texts.Add(String.Join(" ", open.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).
                                                Where(Function(f) f.FieldType Is GetType(String)).Select(Function(f) CStr(f.GetValue(open))).ToArray()))
                                            open.Close()
                                        End If
                                    Next
                                End Sub
        closer.Start()
        Try
            action()
        Finally
            closer.Dispose()
        End Try
        Return texts
    End Function

    Public Function CallPrivate(ByVal target As Object, ByVal name As String, ByVal ParamArray args As Object()) As Object
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic
        Dim type As Type = If(TypeOf target Is Type, CType(target, Type), target.GetType())
        Dim method As MethodInfo = type.GetMethods(flags).First(Function(m) m.Name = name AndAlso m.GetParameters().Length = args.Length)
        Try
            Return method.Invoke(If(TypeOf target Is Type, Nothing, target), args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    Public Function GetPrivate(ByVal target As Object, ByVal name As String) As Object
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
        Return target.GetType().GetField(name, flags).GetValue(target)
    End Function

    ''' <summary>Keeps a copy of the named data files and puts them back when disposed.</summary>
    Public Class KeptFiles
        Implements IDisposable
        Private ReadOnly copies As New Dictionary(Of String, Byte())

        Public Sub New(ByVal ParamArray names As String())
            For Each name In names
                Dim path As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name)
                copies(path) = If(File.Exists(path), File.ReadAllBytes(path), Nothing)
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            For Each pair In copies
                If pair.Value Is Nothing Then
                    File.Delete(pair.Key)
                Else
                    File.WriteAllBytes(pair.Key, pair.Value)
                End If
            Next
        End Sub
    End Class
End Module
