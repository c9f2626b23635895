' Stand-in for the maker's library Syvivex (Syvivex.MyTrace), which can't be had: only the
' members OledMessenger calls, written from its callers.

Namespace Syvivex.MyTrace

    Public Class TraceApp

        Private Const FICHIER As String = "Trace.txt"
        Private Shared ReadOnly _Verrou As New Object

        ''' <summary>
        ''' Appends the time and the exception's text to the trace file in the data folder.
        ''' </summary>
        Public Shared Sub Ecrire(ex As Exception)
            SyncLock _Verrou
                Using Ecrivain As New IO.StreamWriter(New IO.FileStream(IO.Path.Combine(MyFunctions.Fichier.ObtenirRepertoireData(), FICHIER), IO.FileMode.Append, IO.FileAccess.Write, IO.FileShare.ReadWrite))
                    Ecrivain.Write(Date.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & ex.ToString() & Environment.NewLine)
                End Using
            End SyncLock
        End Sub

    End Class

End Namespace
