<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: a fresh data folder, free ports, and access to the private members that
''' the program's own buttons and timers call.
''' </summary>
Module Outils

    ''' <summary>
    ''' Points the program's data folder (under ApplicationData, which Mono reads from
    ''' XDG_CONFIG_HOME) at a new empty folder, and returns that folder.
    ''' </summary>
    Function NouveauRepertoireData() As String
        Dim Repertoire As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())
        IO.Directory.CreateDirectory(Repertoire)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Repertoire)
        Return Repertoire
    End Function

    Function TexteDesFichiers(Repertoire As String) As String
        TexteDesFichiers = ""
        For Each Fichier In IO.Directory.GetFiles(Repertoire, "*", IO.SearchOption.AllDirectories)
            Using Lecteur As New IO.StreamReader(New IO.FileStream(Fichier, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite))
                TexteDesFichiers &= Lecteur.ReadToEnd()
            End Using
        Next
    End Function

    Function PortLibre() As Integer
        Dim Ecoute As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Ecoute.Start()
        PortLibre = CType(Ecoute.LocalEndpoint, Net.IPEndPoint).Port
        Ecoute.Stop()
    End Function

    Function ConnecterClient(Port As Integer) As Net.Sockets.TcpClient
        Dim Client As New Net.Sockets.TcpClient()
        Attendre(Function()
                     Try
                         Client.Connect("127.0.0.1", Port)
                     Catch ex As Net.Sockets.SocketException
                     End Try
                     Return Client.Connected
                 End Function)
        Return Client
    End Function

    Function Appeler(Objet As Object, Methode As String, ParamArray Arguments() As Object) As Object
        Return Objet.GetType().GetMethod(Methode, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).Invoke(Objet, Arguments)
    End Function

    ''' <summary>
    ''' A private field, or the property that VB makes of a WithEvents field.
    ''' </summary>
    Function Champ(Objet As Object, Nom As String) As Object
        Dim Acces = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        Dim Variable = Objet.GetType().GetField(Nom, Acces)
        Return If(Variable IsNot Nothing, Variable.GetValue(Objet), Objet.GetType().GetProperty(Nom, Acces).GetValue(Objet))
    End Function

    ''' <summary>
    ''' Waits, pumping the window messages, until the condition holds or five seconds have passed.
    ''' </summary>
    Function Attendre(Condition As Func(Of Boolean)) As Boolean
        Dim Fin As Date = Date.Now.AddSeconds(5)
        Do Until Condition()
            If Date.Now > Fin Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return True
    End Function

End Module
