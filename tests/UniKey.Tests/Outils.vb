Imports System.IO

' Les tests partagent la clé branchée (variable d'environnement) et les fenêtres : un à la fois
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Clé branchée pour un test (un fichier propre au test, que nomme UNIKEY_FILE pour le stand-in
''' NetUniKey) et fermeture des fenêtres modales ouvertes pendant une action.
''' </summary>
Friend Module Outils

    Friend Const CLE_TIME As Integer = &H65
    Friend Const CLE_RESEAU As Integer = &H66
    Friend Const CLE_MONOPOSTE As Integer = &H67
    Friend Const PWD_DEFAUT As String = "0x4D2 0x4D2 0x4D2 0x4D2"
    Friend Const PWD_MULTIDOC As String = "0x98CC 0xF75F 0xF1E1 0x3EB9"
    Friend Const PWD_OPTIGEST As String = "0xF597 0x6AE 0xA77C 0x410F"

    ''' <summary>Branche une clé ; modules : lignes "numéro valeur" séparées par des virgules.</summary>
    Friend Function Brancher(ByVal int_Type As Integer, Optional ByVal str_Passwords As String = PWD_DEFAUT,
                             Optional ByVal int_Tag As Integer = 0, Optional ByVal str_Modules As String = "",
                             Optional ByVal int_Id As Integer = 11223344) As String
        Dim str_Chemin As String = Path.Combine(Path.GetTempPath(), "unikey_" & Guid.NewGuid().ToString("N") & ".txt")
        Dim str_Cle As String = "type=" & int_Type & vbLf & "id=" & int_Id & vbLf & "passwords=" & str_Passwords & vbLf &
                                "secret=" & (int_Id Xor &H5A5A5A) & vbLf & "tag=" & int_Tag & vbLf
        For Each str_Module In str_Modules.Split({","c}, StringSplitOptions.RemoveEmptyEntries)
            str_Cle &= "module=" & str_Module.Trim() & " 0" & vbLf
        Next
        File.WriteAllText(str_Chemin, str_Cle)
        Environment.SetEnvironmentVariable("UNIKEY_FILE", str_Chemin)
        Return str_Chemin
    End Function

    ''' <summary>Valeur d'une ligne "nom=valeur" du fichier de la clé ("" si absente).</summary>
    Friend Function Lire(ByVal str_Chemin As String, ByVal str_Nom As String) As String
        For Each str_Ligne In File.ReadAllLines(str_Chemin)
            If str_Ligne.StartsWith(str_Nom & "=") Then Return str_Ligne.Substring(str_Nom.Length + 1)
        Next
        Return ""
    End Function

    ''' <summary>Valeur d'un module de la clé (0 si le fichier ne le nomme pas).</summary>
    Friend Function LireModule(ByVal str_Chemin As String, ByVal int_Module As Integer) As Integer
        For Each str_Ligne In File.ReadAllLines(str_Chemin)
            Dim tbl_Mots = str_Ligne.Split({"="c, " "c})
            If tbl_Mots(0) = "module" AndAlso CInt(tbl_Mots(1)) = int_Module Then Return CInt(tbl_Mots(2))
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Lance l'action et ferme chaque fenêtre modale qui s'ouvre pendant ce temps ; rend, pour
    ''' chacune, son titre suivi de son message.
    ''' </summary>
    Friend Function Dialogues(ByVal o_Action As Action, Optional ByVal o_Examen As Action(Of Form) = Nothing) As List(Of String)
        Dim lst_Vues As New List(Of String)
        Using tmr_Veille As New Timer With {.Interval = 50}
            AddHandler tmr_Veille.Tick, Sub()
                                            For Each frm_Ouverte In Application.OpenForms.Cast(Of Form).ToList()
                                                If Not frm_Ouverte.Modal OrElse Not frm_Ouverte.Visible Then Continue For
                                                Dim tbl_Message = frm_Ouverte.Controls.Find("lbl_Message", True)
                                                lst_Vues.Add(frm_Ouverte.Text & If(tbl_Message.Length > 0, " : " & tbl_Message(0).Text, ""))
                                                If o_Examen IsNot Nothing Then o_Examen(frm_Ouverte)
                                                frm_Ouverte.Close()
                                            Next
                                        End Sub
            tmr_Veille.Start()
            o_Action()
        End Using
        Return lst_Vues
    End Function

    ''' <summary>
    ''' Fermer frm_Principal termine l'application (Application.Exit), qui laisse une demande de
    ''' sortie dans la file de messages du fil : l'action tourne sur un fil à elle, et la file s'en va avec lui.
    ''' </summary>
    Friend Sub SurSonFil(ByVal o_Action As Action)
        Dim o_Erreur As Runtime.ExceptionServices.ExceptionDispatchInfo = Nothing
        Dim thr_Fil As New Threading.Thread(Sub()
                                                Try
                                                    o_Action()
                                                Catch ex As Exception
                                                    o_Erreur = Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex)
                                                End Try
                                            End Sub)
        thr_Fil.SetApartmentState(Threading.ApartmentState.STA)
        thr_Fil.Start()
        thr_Fil.Join()
        If o_Erreur IsNot Nothing Then o_Erreur.Throw()
    End Sub

    ''' <summary>Contrôle nommé d'un conteneur (les champs du concepteur sont privés).</summary>
    Friend Function Trouver(Of T As Control)(ByVal ctl_Parent As Control, ByVal str_Nom As String) As T
        Return CType(ctl_Parent.Controls.Find(str_Nom, True).Single(), T)
    End Function

End Module
