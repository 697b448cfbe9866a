Namespace Global.PRIVILIXApp

    ''' <summary>
    ''' Déclarations partagées des applications : seules celles qu'utilisent cls_Unikey et le
    ''' contrôle Unikey.
    ''' </summary>
    Public Class Declarations

        ' Application à laquelle une clé est attribuée (valeurs des boutons radio du contrôle Unikey)
        Public Enum tApplication
            Inconnue = 0
            MultiDoc = 1
            Optigest = 2
            Bimestim = 3
        End Enum

        ' Modules d'une clé réseau : un bit distinct chacun, pour que la somme écrite par Ecrire se
        ' relise à l'identique dans Rafraichir
        Public Enum TypeModule
            Ligne_Production = 1
            Ligne_Contract = 2
            Ligne_Total = 4
            social = 8
            Ligne_Scenario = 16
            Ligne_Taux_Vacance = 32
            social_Qualificatif = 128
            social_Rentabilite = 256
            social_Invest_Modernisation = 512
            Logement_Detail = 1024
            IMPORT_PLAN_COMPTABLE_DETAIL = 2048
            Ligne_CCMP = 4096
            Lissage_EPV = 16384
        End Enum

    End Class

End Namespace
