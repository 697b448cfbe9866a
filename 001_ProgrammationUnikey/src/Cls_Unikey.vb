' Drives a UniKey USB dongle through the native NetUniKey library to detect, identify and program
' licence keys for several applications. On construction the class finds the key. It then works
' out which application the key was set up for by trying known user passwords, reads the key type,
' and decodes the licensed modules into one flag sum. Initialiser moves a key to another
' application by generating a new vendor password from that application's seed constant and
' raising the update tag. Ecrire writes a module flag sum back, as one value on single-post keys
' or as one 0/1 slot per module on network keys, then stamps a seed-derived state string into
' memory. Handle and the current password set are shared state: Chercher fills Handle, and
' Determiner_Application_Cle must run before any logon, read or write because it selects the
' passwords those calls use.
Imports System.Runtime.InteropServices
Imports PRIVILIXApp

''' <summary>
''' Native status codes are cast to tErrorCode and failures are shown in a message box, then turned
''' into False or 0, so callers see return values rather than exceptions.
''' </summary>
Public Class cls_Unikey

#Region "Déclaration de l'API Unikey"
    ''' <summary>
    ''' Each entry point returns a UInt32 status where 0 means success. ByRef arguments go to the
    ''' library as pointers it can read and fill. When a property such as Handle is passed ByRef, VB
    ''' copies it in and writes the result back after the call.
    ''' </summary>
    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Find(ByRef pHandle As UShort, ByRef pPassword1 As UInt32, ByRef pPassword2 As UInt32) As UInt32
    End Function

    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Find_Next(ByRef pHandle As UShort, ByRef pPassword1 As UInt32, ByRef pPassword2 As UInt32) As UInt32
    End Function

    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Lock(ByRef pHandle As UShort) As UInt32
    End Function

    <DllImport("NetUniKey")>
    Public Shared Function UniKey_UnLock(ByRef pHandle As UShort) As UInt32
    End Function

    <DllImport("NetUniKey")>
    Public Shared Function UniKey_User_Logon(ByRef pHandle As UShort, ByRef pPassword1 As UShort, ByRef pPassword2 As UShort) As UInt32
    End Function

    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Vender_Logon(ByRef pHandle As UShort, ByRef pPassword1 As UShort, ByRef pPassword2 As UShort, ByRef pPassword3 As UShort, ByRef pPassword4 As UShort) As UInt32
    End Function

    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Get_Cli_Num(ByRef pHandle As UShort, ByRef pPassword1 As UInt32) As UInt32
    End Function

    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Get_Max_Num(ByRef pHandle As UShort, ByRef pPassword1 As UInt32) As UInt32
    End Function

    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Logoff(ByRef pHandle As UShort) As UInt32
    End Function

    ''' <summary>
    ''' The byte array is marshalled as a pointer to its first element, and pBufferLength tells the
    ''' library how many bytes to move at pStartAddress, so the array must hold at least that many
    ''' bytes.
    ''' </summary>
    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Read_Memory(ByRef pHandle As UShort, ByRef pStartAddress As UShort, ByRef pBufferLength As UShort, ByVal pBuffer As Byte()) As UInt32
    End Function

    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Write_Memory(ByRef pHandle As UShort, ByRef pStartAddress As UShort, ByRef pBufferLength As UShort, ByVal pBuffer As Byte()) As UInt32
    End Function

    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Random(ByRef pHandle As UShort, ByRef pReturn1 As UShort, ByRef pReturn2 As UShort, ByRef pReturn3 As UShort, ByRef pReturn4 As UShort) As UInt32
    End Function

    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Seed(ByRef pHandle As UShort, ByRef pSeed As UInt32, ByRef pReturn1 As UShort, ByRef pReturn2 As UShort, ByRef pReturn3 As UShort, ByRef pReturn4 As UShort) As UInt32
    End Function

    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Write_SoftID(ByRef pHandle As UShort, ByRef pSoftID As UInt32) As UInt32
    End Function

    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Read_SoftID(ByRef pHandle As UShort, ByRef pSoftID As UInt32) As UInt32
    End Function

    ''' <summary>
    ''' Set_Module, Get_Module and Check_Module address a module slot by number. Slot 0 holds the
    ''' flag sum or the user count, and the slots listed in m_tbl_Module_Emplacement hold per-module
    ''' 0/1 rights.
    ''' </summary>
    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Set_Module(ByRef pHandle As UShort, ByRef pModule As UShort, ByRef pValue As UShort, ByRef pDecrease As UShort) As UInt32
    End Function

    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Get_Module(ByRef pHandle As UShort, ByRef pModule As UShort, ByRef pValue As UShort) As UInt32
    End Function

    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Check_Module(ByRef pHandle As UShort, ByRef pModule As UShort, ByRef pValue As UShort, ByRef pDecrease As UShort) As UInt32
    End Function

    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Write_Arithmetic(ByRef pHandle As UShort, ByRef pStartAddress As UShort, ByVal pBuffer As Byte()) As UInt32
    End Function

    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Calculate1(ByRef pHandle As UShort, ByRef lp1 As UInt32, ByRef lp2 As UInt32, ByRef p1 As UShort, ByRef p2 As UShort, ByRef p3 As UShort, ByRef p4 As UShort) As UInt32
    End Function

    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Calculate2(ByRef pHandle As UShort, ByRef lp1 As UInt32, ByRef lp2 As UInt32, ByRef p1 As UShort, ByRef p2 As UShort, ByRef p3 As UShort, ByRef p4 As UShort) As UInt32
    End Function

    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Calculate3(ByRef pHandle As UShort, ByRef lp1 As UInt32, ByRef lp2 As UInt32, ByRef p1 As UShort, ByRef p2 As UShort, ByRef p3 As UShort, ByRef p4 As UShort) As UInt32
    End Function

    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Module_Decrase(ByRef pHandle As UShort, ByRef p1 As UShort) As UInt32
    End Function

    ''' <summary>
    ''' Initialiser passes an application seed constant as pSeed1; the four outputs receive the
    ''' generated password words.
    ''' </summary>
    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Generate_New_Password(ByRef pHandle As UShort, ByRef pSeed1 As UInt32, ByRef pPassword1 As UShort, ByRef pPassword2 As UShort, ByRef pPassword3 As UShort, ByRef pPassword4 As UShort) As UInt32
    End Function

    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Generate_Key(ByRef pHandle As UShort, ByRef pKeyNumber As UInt32) As UInt32
    End Function

    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Encrypt(ByRef pHandle As UShort, ByRef pKeyNumber As UInt32, ByRef pBufferLength As UInt32, ByVal pBuffer As Byte()) As UInt32
    End Function

    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Decrypt(ByRef pHandle As UShort, ByRef pKeyNumber As UInt32, ByRef pBufferLength As UInt32, ByVal pBuffer As Byte()) As UInt32
    End Function

    <DllImport("NetUniKey")>
    Public Shared Function UniKey_MD5(ByRef pHandle As UShort, ByRef pBufferLength As UInt32, ByVal pBuffer As Byte()) As UInt32
    End Function

    ''' <summary>
    ''' The update tag counts initialisations: Initialiser writes the tag it read plus one, and
    ''' Nb_Initialisation exposes the value read back.
    ''' </summary>
    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Write_UpdateTag(ByRef pHandle As UShort, ByRef pUpdateTag As UInt32) As UInt32
    End Function

    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Read_UpdateTag(ByRef pHandle As UShort, ByRef pUpdateTag As UInt32) As UInt32
    End Function


    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Set_Time(ByRef pHandle As UShort, ByRef pYear As UInt32, ByRef pMonth As UInt32, ByRef pDay As UShort, ByRef pHour As UShort, ByRef pMinute As UShort, ByRef pSecond As UShort) As UInt32

    End Function
    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Set_Time_Now(ByRef pHandle As UShort) As UInt32

    End Function
    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Get_Time(ByRef pHandle As UShort, ByRef pYear As UInt32, ByRef pMonth As UInt32, ByRef pDay As UShort, ByRef pHour As UShort, ByRef pMinute As UShort, ByRef pSecond As UShort) As UInt32

    End Function

    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Erase_Time_Module(ByRef pHandle As UShort, ByRef pModule As UInt32) As UInt32

    End Function


    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Set_Time_Module_Start_Time(ByRef pHandle As UShort, ByRef pModule As UInt32, ByRef pYear As UInt16, ByRef pMonth As UInt16, ByRef pDay As UInt16, ByRef pHour As UInt16) As UInt32

    End Function
    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Set_Time_Module_Start_Time_Now(ByRef pHandle As UShort, ByRef pModule As UInt32) As UInt32

    End Function
    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Set_Time_Module_Start_Time_Now_PC(ByRef pHandle As UShort, ByRef pModule As UInt32) As UInt32

    End Function
    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Set_Time_Module_End_Time(ByRef pHandle As UShort, ByRef pModule As UInt32, ByRef pYear As UInt16, ByRef pMonth As UInt16, ByRef pDay As UInt16, ByRef pHour As UInt16) As UInt32

    End Function
    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Set_Time_Module_Duration(ByRef pHandle As UShort, ByRef pModule As UInt32, ByRef pDays As UInt32, ByRef pHours As UInt16) As UInt32

    End Function

    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Check_Time_Module(ByRef pHandle As UShort, ByRef pModule As UInt32, ByRef lp2 As UInt32, ByRef pYear As UInt16, ByRef pMonth As UInt16, ByRef pDay As UInt16, ByRef pHour As UInt16) As UInt32

    End Function

    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Check_Time_Module_Now(ByRef pHandle As UShort, ByRef pModule As UInt32, ByRef lp2 As UInt32, ByRef p1 As UInt16) As UInt32

    End Function

    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Check_Time_Module_Now_PC(ByRef pHandle As UShort, ByRef pModule As UInt32, ByRef lp2 As UInt32, ByRef p1 As UInt16) As UInt32

    End Function

    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Get_Version(ByRef pHandle As UShort, ByRef lp1 As UInt32) As UInt32

    End Function

    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Get_Dongle_Location(ByRef pHandle As UShort, ByRef lp1 As UInt32) As UInt32

    End Function
    ''' <summary>
    ''' The type code returned here is cast straight to tTypeCle by Chercher_Type_Cle.
    ''' </summary>
    <DllImport("NetUniKey")>
    Public Shared Function UniKey_Get_Type(ByRef pHandle As UShort, ByRef type As UInt32) As UInt32

    End Function
#End Region

#Region "Enumération"
    ''' <summary>
    ''' Key type codes as returned by UniKey_Get_Type; Indefini marks a failed read or an exception.
    ''' </summary>
    Public Enum tTypeCle
        Indefini = -1
        Time = &H65
        Reseau = &H66
        Monoposte = &H67
    End Enum
    ''' <summary>
    ''' Results are cast to this enum so that ToString gives a readable name in error messages; a
    ''' code not listed here prints as its number instead.
    ''' </summary>
    Private Enum tErrorCode
        SUCCESS = 0&
        ERROR_UNIKEY_NOT_FOUND = &HC8&
        ERROR_UNIKEY_INVALID_PASSWORD = &HC9&
        ERROR_UNIKEY_INVALID_PASSWORD_OR_ID = &HCA&
        ERROR_UNIKEY_SET_SOFTID_FAILED = &HCB&
        ERROR_INVALID_ADDR_OR_SIZE = &HCC&
        ERROR_UNIKEY_UNKNOWN_COMMAND = &HCD&
        ERROR_UNIKEY_READ_MEMORY = &HCF&
        ERROR_UNIKEY_WRITE_MEMORY = &HD0&
        ERROR_UNIKEY_RANDOM = &HD1&
        ERROR_UNIKEY_SEED = &HD2&
        ERROR_UNIKEY_CALCULATE = &HD3&
        ERROR_UNIKEY_NEED_OPEN = &HD4&
        ERROR_UNIKEY_OPEN_OVERFLOW = &HD5&
        ERROR_UNIKEY_NOMORE = &HD6&
        ERROR_UNIKEY_NEED_FIND = &HD7&
        ERROR_UNIKEY_MODULE = &HD8&
        ERROR_UNIKEY_AR_BAD_COMMAND = &HD9&
        ERROR_UNIKEY_AR_UNKNOWN_OPCODE = &HDA&
        ERROR_UNIKEY_AR_WRON_GBEGIN = &HDB&
        ERROR_UNIKEY_AR_WRONG_END = &HDC&
        ERROR_UNIKEY_AR_VALUE_OVERFLOW = &HDD&
        ERROR_UNIKEY_INVALID_KEY = &HDE&
        ERROR_UNIKEY_VERIFY_ADV_PASSWORD = &HDF&
        ERROR_UNIKEY_INVALID_KEY_STORE = &HE0&
        ERROR_UNIKEY_GENERATE_NEW_PASSWORD = &HE1&
        ERROR_UNIKEY_READ_UPDATETAG = &HE2&
        ERROR_UNIKEY_WRITE_UPDATETAG = &HE3&
        ERROR_UNIKEY_ENCRYPT_FAILED = &HE4&
        ERROR_UNIKEY_DECRYPT_FAILED = &HE5&
        ERROR_UNIKEY_READ_TIME = &HE6&
        ERROR_UNIKEY_WRITE_TIME = &HE7&
        ERROR_UNIKEY_WRITE_TIME_MODULE = &HE8&
        ERROR_UNIKEY_COMPARE_TIME_MODULE = &HE9&
        ERROR_UNIKEY_TIME_MODULE_NOT_NULL = &HEA&
        ERROR_UNIKEY_TIME_MODULE_OVERDUR = &HEB&
        ERROR_UNIKEY_ALREADY_LOCKED = &HEC&
        NET_UNIKEY_ERROR_BASE = &H64&
        NET_UNIKEY_MEMORY_ERROR = &H65&
        NET_UNIKEY_SEND_ERROR = &H66&
        NET_UNIKEY_RECEIVE_ERROR = &H67&
        NET_UNIKEY_MESSAGE_WRONG = &H68&
        NET_UNIKEY_SETUP_SOCKET_ERROR = &H69&
        NET_UNIKEY_CLIENT_EXSIT = &H6A&
        NET_UNIKEY_TOO_MANY_CLIENT = &H6B&
        NET_UNIKEY_IN_BLACKLIST = &H6C&
        NET_UNIKEY_OUT_WHITELIST = &H6D&
        NET_UNIKEY_MESSAGE_CHANGE = &H6E&
        NET_UNIKEY_AREADY_START = &H6F&
        NET_UNIKEY_SOCKET_INIT_FAILED = &H70&
        NET_UNIKEY_SOCKET_BIND_FAILED = &H71&
        NET_UNIKEY_SOCKET_LISTEN_FAILED = &H72&
        NET_UNIKEY_START_UDP_SERVER_FAILED = &H73&
        NET_UNIKEY_TOO_LONG_MESSAGE = &H74&
        NET_UNIKEY_NOT_WORKING = &H75&
        NET_UNIKEY_DISCARD_BY_SERVER = &H76&
        ERROR_UNIKEY_INCONNU = -1
    End Enum

#End Region

#Region "Constantes"
    ' Constante de classe
    Private Const MSG_TITLE As String = "CLASSE UNIKEY"

    ''' <summary>
    ''' Password words of a key that has never been initialised. Determiner_Application_Cle tries
    ''' the first two as a user logon before any application set.
    ''' </summary>
    Private Const PWD_DEFAULT_1 As Integer = &H4D2
    Private Const PWD_DEFAULT_2 As Integer = &H4D2
    Private Const PWD_DEFAULT_3 As Integer = &H4D2
    Private Const PWD_DEFAULT_4 As Integer = &H4D2

    ' Multidoc - PRIVILIXApp.Declarations.tApplication.MultiDoc = 1
    Private Const KEY_MULTIDOC As Integer = &H5246F8
    ''' <summary>
    ''' Each application has a seed constant, used by Initialiser to generate its vendor password,
    ''' and four password words: the first two open the key as user, all four as vendor.
    ''' </summary>
    Private Const PWD_MULTIDOC_1 As Integer = &H98CC
    Private Const PWD_MULTIDOC_2 As Integer = &HF75F
    Private Const PWD_MULTIDOC_3 As Integer = &HF1E1
    Private Const PWD_MULTIDOC_4 As Integer = &H3EB9

    ' OptiGest - PRIVILIXApp.Declarations.tApplication.OptiGest = 2
    Private Const KEY_OPTIGEST As Integer = &H1722B1
    Private Const PWD_OPTIGEST_1 As Integer = &HF597
    Private Const PWD_OPTIGEST_2 As Integer = &H6AE
    Private Const PWD_OPTIGEST_3 As Integer = &HA77C
    Private Const PWD_OPTIGEST_4 As Integer = &H410F

    ' Bimestim - PRIVILIXApp.Declarations.tApplication.Bimestim = 3 
    Private Const KEY_BIMESTIM As Integer = &H3184011
    Private Const PWD_BIMESTIM_1 As Integer = &H4D9D
    Private Const PWD_BIMESTIM_2 As Integer = &H99DA
    Private Const PWD_BIMESTIM_3 As Integer = &H4786
    Private Const PWD_BIMESTIM_4 As Integer = &HA360
#End Region

#Region "Propriétés de la classe"
    ''' <summary>
    ''' Set by Chercher_Type_Cle during Rafraichir; Ecrire and Ecrire_Memoire branch on it.
    ''' </summary>
    Private m_TypeCle As tTypeCle                                       ' récupération du type de clé (ou recherche du type de clé)
    ''' <summary>
    ''' Maps each module flag to the memory slot holding its 0/1 right on network keys. It is filled
    ''' once in the constructor and iterated by Rafraichir and Ecrire.
    ''' </summary>
    Private m_tbl_Module_Emplacement As Dictionary(Of Declarations.TypeModule, UInteger)

    ''' <summary>
    ''' Zero when the key still answers to the default passwords, otherwise the application whose
    ''' user password pair succeeded.
    ''' </summary>
    Public ReadOnly Property TypeApplication() As Declarations.tApplication ' Quelle version on doit ouvrir basé sur le type de clé
        Get
            Return (m_TypeApplication)
        End Get
    End Property

    ''' <summary>
    ''' On single-post keys this is the raw value of slot 0. On network keys it is the sum of the
    ''' flag values of every module whose slot holds 1.
    ''' </summary>
    Public ReadOnly Property Somme_Module() As Integer                  ' Somme des modules présents
        Get
            Return (m_int_Somme_Module)
        End Get
    End Property

    ''' <summary>
    ''' True only when Determiner_Application_Cle matched an application password set; a key on
    ''' default passwords reports False.
    ''' </summary>
    Public ReadOnly Property Initialized() As Boolean                   ' Clé déjà Initialisé ?
        Get
            Return (m_bln_Init)
        End Get
    End Property

    ''' <summary>
    ''' Reflects the update tag read in Determiner_Application_Cle, or 1 when Rafraichir detects an
    ''' old-format network key.
    ''' </summary>
    Public ReadOnly Property Nb_Initialisation() As Integer             ' Nombre de fois que la clé a été initialisée
        Get
            Return (CInt(m_UpdateTag))
        End Get
    End Property

    ''' <summary>
    ''' Set True only for network keys whose slot 0 holds exactly 100.
    ''' </summary>
    Public ReadOnly Property OLD_Programmation() As Boolean            ' Clé programmée avec ancienne méthode ?
        Get
            Return (m_bln_old_programmation)
        End Get
    End Property

    ''' <summary>
    ''' Filled by UniKey_Find in Chercher and passed to every native call. The ByRef copy-back keeps
    ''' it current.
    ''' </summary>
    Public Property Handle() As Integer = 0                             ' Handle de la clé
    ''' <summary>
    ''' Holds the first value returned by UniKey_Find. Ecrire_Memoire uses it as the seed for the
    ''' state string.
    ''' </summary>
    Public Property IdHardware() As Integer = 0                         ' Identifiant hardware de la clé rempli lors de la recherche

    Public Property TypeCle() As tTypeCle                               ' Type de la clé
        Get
            Return (m_TypeCle)
        End Get
        Set(ByVal value As tTypeCle)
            m_TypeCle = value
        End Set
    End Property

    Public ReadOnly Property Libelle() As String                        ' Libellé pour cette clé
        Get
            Select Case m_TypeCle
                Case tTypeCle.Monoposte
                    Return ("CLE UNIKEY STD - MONOPOSTE")
                Case tTypeCle.Reseau
                    Return ("CLE UNIKEY PRO - RESEAU")
                Case tTypeCle.Time
                    Return ("CLE UNIKEY TIME - NON PREVU")
                Case Else
                    Return ("TYPE CLE INCONNU")
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Used only for network keys: Rafraichir reads it from slot 0 and Ecrire writes it back to
    ''' slot 0, so callers set it before Ecrire to change the user count.
    ''' </summary>
    Friend Property Nb_User_Max() As Integer                            ' Nombre d'utilisateur max (cas d'une clé Multiposte)
        Get
            Return (m_int_Nb_User_Max)
        End Get
        Set(ByVal value As Integer)
            m_int_Nb_User_Max = value
        End Set
    End Property

    ''' <summary>
    ''' Mirrors the return value of Determiner_Application_Cle from the last refresh.
    ''' </summary>
    Private m_bln_Init As Boolean                                       ' Initialisation de la clé déjà effectuée
    Private m_int_Somme_Module As Integer                               ' Calcul de la somme des modules autorisés
    Private m_int_NB_Licence As Integer                                 ' Nombre de licence
    Private m_Libelle As String                                         ' Libellé par module
    Private m_int_Nb_User_Max As Integer                                ' Nombre d'utilisateur max (cas d'une clé Multiposte)
    Private m_TypeApplication As Declarations.tApplication                            ' Le type doit être déterminé à partir de la clé PRIVILIXApp.Declarations.tApplication.MultiDoc
    ''' <summary>
    ''' Passed ByRef to UniKey_Read_UpdateTag, which fills it directly.
    ''' </summary>
    Private m_UpdateTag As UInteger                                     ' Numéro de la tag
    Private m_bln_old_programmation As Boolean                          ' passage de l'ancien au nouveau formalisme (conversion automatique)
    ''' <summary>
    ''' Current password set chosen by Determiner_Application_Cle. The user logon uses words 1 and
    ''' 2; the vendor logon uses all four.
    ''' </summary>
    Private m_password1_key As Integer                                  ' Mot de passe 1
    Private m_password2_key As Integer                                  ' Mot de passe 2
    Private m_password3_key As Integer                                  ' Mot de passe 3
    Private m_password4_key As Integer                                  ' Mot de passe 4

#End Region

#Region "Méthodes dans cette classe"
    ''' <summary>
    ''' Builds the module-to-slot table before calling Rafraichir, because Rafraichir iterates that
    ''' table on network keys.
    ''' </summary>
    Friend Sub New()
        ' La table de correspondance ne peut être remplie et modifiée que dans cette class, une private set n'aurait pas sont intéret
        m_tbl_Module_Emplacement = New Dictionary(Of Declarations.TypeModule, UInteger)
        With m_tbl_Module_Emplacement
            ' Slot numbers 1 to 13 are each used once. The entry order differs from the slot order
            ' (Logement_Detail takes 11), which does not matter because all reads and writes look
            ' slots up through the table.
            .Add(Declarations.TypeModule.Ligne_Production, 1)
            .Add(Declarations.TypeModule.Ligne_Contract, 2)
            .Add(Declarations.TypeModule.Ligne_Total, 3)
            .Add(Declarations.TypeModule.Ligne_Scenario, 4)
            .Add(Declarations.TypeModule.Ligne_CCMP, 5)
            .Add(Declarations.TypeModule.Ligne_Taux_Vacance, 6)
            .Add(Declarations.TypeModule.Logement_Detail, 11)
            .Add(Declarations.TypeModule.social, 7)
            .Add(Declarations.TypeModule.social_Qualificatif, 8)
            .Add(Declarations.TypeModule.social_Rentabilite, 9)
            .Add(Declarations.TypeModule.social_Invest_Modernisation, 10)
            .Add(Declarations.TypeModule.Lissage_EPV, 12)
            .Add(Declarations.TypeModule.IMPORT_PLAN_COMPTABLE_DETAIL, 13)
        End With
        ' A new instance therefore already reflects the attached key, or keeps default field
        ' values when no key is found.
        Rafraichir()
    End Sub

    ''' <summary>
    ''' Refreshes cached key state in a fixed order. Find the key to get Handle, then identify the
    ''' application and its passwords, which Lire_Module needs to log on. Then read the key type and
    ''' decode modules according to that type. Keys still on default passwords leave m_bln_Init
    ''' False, and no module is read.
    ''' </summary>
    Private Sub Rafraichir()
        Try
            If Chercher() Then
                m_bln_Init = Determiner_Application_Cle()
                Chercher_Type_Cle()
                Select Case m_TypeCle
                    Case tTypeCle.Monoposte
                        If m_bln_Init Then
                            ' Single-post keys store the whole module flag sum in slot 0.
                            m_int_Somme_Module = Lire_Module(0)
                            m_int_NB_Licence = 0                                                        ' Initialisation du nombre de licence
                            ' Licences are counted per group, not per bit: any of bits 1, 2 or 4
                            ' counts one production licence. Example: a sum of 41 (1 + 8 + 32)
                            ' matches production, social data and vacancy rate, giving 3 licences.
                            If (m_int_Somme_Module And 1) = 1 OrElse (m_int_Somme_Module And 2) = 2 OrElse (m_int_Somme_Module And 4) = 4 Then
                                m_int_NB_Licence += 1                                                   ' PRODUCTION
                            End If
                            If (m_int_Somme_Module And 8) = 8 Then
                                m_int_NB_Licence += 1                                                   ' DONNEES SOCIAL
                            End If
                            If (m_int_Somme_Module And 2048) = 2048 Then
                                m_int_NB_Licence += 1                                                   ' IMPORT SOCIAL
                            End If
                            If (m_int_Somme_Module And 32) = 32 Then
                                m_int_NB_Licence += 1                                                   ' Taux de vacance
                            End If
                            If (m_int_Somme_Module And 16384) = 16384 Then
                                m_int_NB_Licence += 1                                                   ' Lissage EPV
                            End If
                            ' Bits 128, 256, 512 and 1024 together count as a single
                            ' optional-modules licence.
                            If (m_int_Somme_Module And 128) = 128 OrElse (m_int_Somme_Module And 1024) = 1024 OrElse (m_int_Somme_Module And 256) = 256 OrElse (m_int_Somme_Module And 512) = 512 Then
                                m_int_NB_Licence += 1                                                   ' Modules optionnels
                            End If
                        End If
                    Case tTypeCle.Reseau
                        If m_bln_Init Then
                            m_int_NB_Licence = 0
                            ' On network keys slot 0 holds the maximum number of users instead of
                            ' a flag sum.
                            m_int_Nb_User_Max = Lire_Module(0)                                            ' Lecture du module 0
                            ' A value of exactly 100 marks a key programmed the old way. The
                            ' update tag is forced to 1 and the module sum is left as it was.
                            If m_int_Nb_User_Max = 100 Then
                                m_UpdateTag = 1
                                m_bln_old_programmation = True
                            Else
                                m_int_Somme_Module = 0                                                  ' Initialisatino du nombre de licence
                                ' Each mapped slot is read separately, and a slot holding 1 adds
                                ' that module's flag value, so the result has the same form as a
                                ' single-post sum. Lire_Module logs on again for every slot.
                                For Each kvp_module As KeyValuePair(Of Declarations.TypeModule, UInteger) In m_tbl_Module_Emplacement
                                    Dim intValeur = Lire_Module(kvp_module.Value)                       ' Le value est l'emplacement mémoire
                                    If intValeur = 1 Then                                               ' 1 = On a le module
                                        m_int_Somme_Module += kvp_module.Key                            ' kvp_module.Key correspond au module
                                    End If
                                Next
                                m_bln_old_programmation = False
                            End If
                        End If
                End Select
            End If

        Catch ex As Exception
            ' An exception leaves the fields as far as they had been set and shows a message, so
            ' construction never fails.
            MessageErreur(ex.Message, MSG_TITLE, "Rafraichir", MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the key to _Application. It identifies the current owner to pick the passwords, then,
    ''' if the owner differs, opens the key as vendor. It generates new passwords from the target's
    ''' seed constant and increments the update tag. It returns True when the key already belongs to
    ''' _Application, after telling the user. It returns False without a message when no key is
    ''' found.
    ''' </summary>
    Public Function Initialiser(ByVal _Application As Declarations.tApplication) As Boolean
        Try
            ' Runs before the vendor logon because it loads m_password*_key and m_UpdateTag for
            ' the current owner.
            Determiner_Application_Cle()
            If Chercher() Then
                Dim result As tErrorCode
                If m_TypeApplication <> _Application Then
                    ' Déclarations des variables
                    Dim pPassword1 As UInteger
                    Dim pPassword2 As UInteger
                    Dim pPassword3 As UInteger
                    Dim pPassword4 As UInteger
                    Dim password As UInteger

                    'ouverture de la clé
                    result = CType(UniKey_Vender_Logon(Handle, m_password1_key, m_password2_key, m_password3_key, m_password4_key), tErrorCode)
                    If result = tErrorCode.SUCCESS Then

                        ' Génération du nouveau mot de passe Vendeur
                        Select Case _Application
                            Case Declarations.tApplication.MultiDoc
                                password = KEY_MULTIDOC
                            Case Declarations.tApplication.Optigest
                                password = KEY_OPTIGEST
                            Case Declarations.tApplication.Bimestim
                                password = KEY_BIMESTIM
                        End Select

                        ' The target application's seed constant selects the password generated on
                        ' the key.
                        result = CType(UniKey_Generate_New_Password(Handle, password, pPassword1, pPassword2, pPassword3, pPassword4), tErrorCode)
                        If result = tErrorCode.SUCCESS Then
                            ' Ajout d'une variable updateTag afin de pourvoir refaire une initlialisation avec un mdp différent de l'ancien
                            result = CType(UniKey_Write_UpdateTag(Handle, m_UpdateTag + 1), tErrorCode)
                            Return True
                        End If
                    End If
                Else
                    DevExpress.XtraEditors.XtraMessageBox.Show("Cette clé est déjà initialisée pour cette application")
                    Return True
                End If
                ' Reached when the vendor logon or the password generation fails; result holds the
                ' code of the call that failed.
                MessageErreur(result.ToString, MSG_TITLE, "Initialiser", MessageBoxIcon.Error)
                Return False
            End If
            Return False
        Catch ex As Exception
            MessageErreur(ex.Message, MSG_TITLE, "Initialiser", MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes a module flag sum to the key according to the type read by Rafraichir. Negative sums,
    ''' and keys that are neither single-post nor network, return False without touching the key.
    ''' Both branches open the key as vendor first and finish by rewriting the state string in
    ''' memory through Ecrire_Memoire.
    ''' </summary>
    Public Function Ecrire(ByVal int_Somme_Module As Integer) As Boolean                  ' convertir en int_Module
        Try
            Select Case m_TypeCle
                Case tTypeCle.Monoposte
                    If int_Somme_Module >= 0 Then
                        If Not Ouvrir_Cle_Vendeur() Then
                            Return False
                        End If

                        ' The sum must fit in a UShort. Ecrire_Module converts it, and a larger
                        ' value raises an overflow that is caught there and returns False.
                        If Not Ecrire_Module(0, int_Somme_Module) Then
                            Return False
                        End If
                        ' The cached sum is updated before the memory write, so it stays changed
                        ' even if Ecrire_Memoire then fails.
                        m_int_Somme_Module = int_Somme_Module
                        If Not Ecrire_Memoire(0) Then
                            Return False
                        End If
                        Return True
                    End If
                    Return False

                Case tTypeCle.Reseau
                    If int_Somme_Module >= 0 Then
                        If Not Ouvrir_Cle_Vendeur() Then
                            Return False
                        End If

                        ' The user count is written back from the cached property, so it must have
                        ' been read by Rafraichir or set through Nb_User_Max.
                        If Not Ecrire_Module(0, m_int_Nb_User_Max) Then          ' Ecriture dans le module 0 le nb Max d'utilisateur
                            Return False
                        End If

                        m_int_Somme_Module = int_Somme_Module
                        For Each kvp_module As KeyValuePair(Of Declarations.TypeModule, UInteger) In m_tbl_Module_Emplacement
                            ' A module is granted only if every bit of its flag is in the sum.
                            ' Every mapped slot is rewritten, so modules absent from the sum get
                            ' 0. A failed write stops the loop with the earlier slots already
                            ' changed.
                            If (int_Somme_Module And kvp_module.Key) = kvp_module.Key Then
                                If Not Ecrire_Module(kvp_module.Value, 1) Then
                                    Return False
                                End If
                            Else
                                If Not Ecrire_Module(kvp_module.Value, 0) Then
                                    Return False
                                End If
                            End If
                        Next
                        If Not Ecrire_Memoire(0) Then
                            Return False
                        End If
                        Return True
                    End If
                    Return False
                Case Else
                    Return False
            End Select

        Catch ex As Exception
            MessageErreur(ex.Message, MSG_TITLE, "Ecrire_Cle_STD", MessageBoxIcon.Error)
            Return False
        End Try
    End Function

#Region "Aspect Driver"
    ''' <summary>
    ''' Locates the first attached key. On success UniKey_Find fills Handle, and its first output
    ''' becomes IdHardware. Returns False without a message when no key answers.
    ''' </summary>
    Friend Function Chercher() As Boolean
        Try
            Dim result As tErrorCode
            Dim pPassword1 As UInteger
            Dim pPassword2 As UInteger

            result = CType(UniKey_Find(Handle, pPassword1, pPassword2), tErrorCode)
            If result = tErrorCode.SUCCESS Then
                IdHardware = pPassword1.ToString
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageErreur(ex.Message, MSG_TITLE, "Chercher", MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Caches the key type. On a failed call or an exception, m_TypeCle falls back to Indefini, so
    ''' Rafraichir and Ecrire then skip both module branches.
    ''' </summary>
    Private Function Chercher_Type_Cle() As Boolean
        Try
            Dim result As UInteger
            Dim type As UInteger

            result = UniKey_Get_Type(Handle, type)
            If CType(result, tErrorCode) = tErrorCode.SUCCESS Then
                m_TypeCle = CType(type, tTypeCle)
                Return True
            Else
                m_TypeCle = tTypeCle.Indefini
                Return False
            End If
        Catch ex As Exception
            MessageErreur(ex.Message, MSG_TITLE, "Chercher", MessageBoxIcon.Error)
            m_TypeCle = tTypeCle.Indefini
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Identifies the owning application by trying user logons with each known password pair in
    ''' turn: default, then each application. The first pair that succeeds selects all four stored
    ''' passwords. Returns False both for a key on default passwords and for a key matching no pair;
    ''' in the latter case the password fields keep their previous values.
    ''' </summary>
    Private Function Determiner_Application_Cle() As Boolean
        Dim Password1 As UShort
        Dim Password2 As UShort

        Try
            Password1 = PWD_DEFAULT_1
            Password2 = PWD_DEFAULT_2

            Dim result As UInteger
            result = UniKey_User_Logon(Handle, Password1, Password2)
            If CType(result, tErrorCode) = tErrorCode.SUCCESS Then
                ' Clé encore avec les mots de passe par défaut : non initialisée
                m_TypeApplication = 0
                m_password1_key = PWD_DEFAULT_1
                m_password2_key = PWD_DEFAULT_2
                m_password3_key = PWD_DEFAULT_3
                m_password4_key = PWD_DEFAULT_4
                Return False
            End If

            ' Verification de la valeur de la cle 
            Password1 = PWD_MULTIDOC_1         ' multidoc
            Password2 = PWD_MULTIDOC_2

            result = UniKey_User_Logon(Handle, Password1, Password2)
            If CType(result, tErrorCode) = tErrorCode.SUCCESS Then
                m_TypeApplication = Declarations.tApplication.MultiDoc
                m_password1_key = PWD_MULTIDOC_1
                m_password2_key = PWD_MULTIDOC_2
                m_password3_key = PWD_MULTIDOC_3
                m_password4_key = PWD_MULTIDOC_4
                Return True
            End If

            Password1 = PWD_OPTIGEST_1                                          ' optigest
            Password2 = PWD_OPTIGEST_2

            result = UniKey_User_Logon(Handle, Password1, Password2)
            If CType(result, tErrorCode) = tErrorCode.SUCCESS Then
                m_TypeApplication = Declarations.tApplication.Optigest
                m_password1_key = PWD_OPTIGEST_1
                m_password2_key = PWD_OPTIGEST_2
                m_password3_key = PWD_OPTIGEST_3
                m_password4_key = PWD_OPTIGEST_4
                Return True
            End If

            Password1 = PWD_BIMESTIM_1
            Password2 = PWD_BIMESTIM_2

            result = UniKey_User_Logon(Handle, Password1, Password2)
            If CType(result, tErrorCode) = tErrorCode.SUCCESS Then
                m_TypeApplication = Declarations.tApplication.Bimestim
                m_password1_key = PWD_BIMESTIM_1
                m_password2_key = PWD_BIMESTIM_2
                m_password3_key = PWD_BIMESTIM_3
                m_password4_key = PWD_BIMESTIM_4
                Return True
            End If
            Return False

        Catch ex As Exception
            Return False
        Finally
            ' Runs whatever the outcome, so m_UpdateTag is refreshed even when no password
            ' matched; the status of this read is not checked.
            UniKey_Read_UpdateTag(Handle, m_UpdateTag)
        End Try
    End Function

    ''' <summary>
    ''' Returns a module slot's value, or 0 when the user logon fails, the check call fails, the
    ''' check reports a value other than 1, or the read fails. Returning Nothing from an Integer
    ''' function also yields 0, so callers cannot tell an empty slot from an error.
    ''' </summary>
    Private Function Lire_Module(ByVal int_Module As UShort) As Integer
        Try
            If Ouvrir_Cle_Utilisateur() Then
                Dim pValue As UShort = Nothing
                Dim pDecrease As UShort = Nothing
                Dim result As tErrorCode
                result = CType(UniKey_Check_Module(Handle, int_Module, pValue, pDecrease), tErrorCode)
                ' V'rifie si le module est lisible
                If result <> tErrorCode.SUCCESS OrElse pValue <> 1 Then
                    Return 0
                End If
                ' Lecture du module 0 pour récup le nb d'utilisateur
                result = CType(UniKey_Get_Module(Handle, int_Module, pValue), tErrorCode)
                If result = tErrorCode.SUCCESS Then
                    Return pValue
                Else
                    Return 0
                End If

            End If
            Return Nothing
        Catch ex As Exception
            MessageErreur(ex.Message, MSG_TITLE, "LireModule", MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ' Ecriture du Module en int_Module (TypeModule)
    Private Function Ecrire_Module(ByVal int_Module As UInteger, ByVal int_Valeur As Integer) As Boolean
        ' Writes int_Valeur into slot int_Module with a decrease setting of 0, reporting any
        ' non-success code in a message box.
        Try
            Dim result As tErrorCode
            Dim result_ks As UInteger
            Dim value As UShort
            Dim decr As UShort = 0

            ' Assigning an Integer to a UShort raises OverflowException for values outside 0 to
            ' 65535, and the Catch below turns that into a message and False.
            value = int_Valeur                       ' conversion en valeur UShort (1 = ok | 0 = Pas de droit)
            result_ks = UniKey_Set_Module(Handle, int_Module, value, decr)
            result = CType(result_ks, tErrorCode)

            If result = tErrorCode.SUCCESS Then
                Return True
            Else
                MessageErreur("Impossible d'écrire la clé" + vbCrLf + vbCrLf + result.ToString, MSG_TITLE, "Ecrire_Module", MessageBoxIcon.Error)
                Return False
            End If
        Catch ex As Exception
            MessageErreur(ex.Message, MSG_TITLE, "Ecrire_Module", MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' ReDim takes the upper bound, so the buffer has two bytes. One byte is requested from address
    ''' 0, and the method returns the buffer, or Nothing on failure.
    ''' </summary>
    Private Function Lire_Memory(ByVal s_Module As UShort) As Byte()

        Try
            Dim tbl_Byte As Byte()                           ' On utilise un tableau car on a déjà observé une erreur

            ReDim tbl_Byte(1)
            Dim result As tErrorCode
            Dim result_ks As UInteger
            result_ks = UniKey_Read_Memory(Handle, 0, 1, tbl_Byte)
            result = CType(result_ks, tErrorCode)
            If result = tErrorCode.SUCCESS Then
                Return tbl_Byte
            Else
                MessageErreur("Impossible de lire la mémoire" + vbCrLf + vbCrLf + result.ToString, MSG_TITLE, "Lire_Memory", MessageBoxIcon.Error)
                Return Nothing
            End If
        Catch ex As Exception
            MessageErreur(ex.Message, MSG_TITLE, "Lire_memory", MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Writes the whole array at address 0, using its length as the byte count; the Integer length
    ''' is narrowed to UShort for the call.
    ''' </summary>
    Private Function Ecrire_Memory(ByVal s_Module As UShort, ByVal tbl_Byte As Byte()) As Boolean
        Try
            Dim result As tErrorCode
            Dim result_ks As UInteger

            result_ks = UniKey_Write_Memory(Handle, 0, tbl_Byte.GetLength(0) _
                             , tbl_Byte)

            result = CType(result_ks, tErrorCode)
            If result = tErrorCode.SUCCESS Then
                Return True
            Else
                MessageErreur("Impossible d'écrire la mémoire" + vbCrLf + vbCrLf + result.ToString, MSG_TITLE, "Ecrire_Memory", MessageBoxIcon.Error)
                Return False
            End If
        Catch ex As Exception
            MessageErreur(ex.Message, MSG_TITLE, "Ecrire_Memory", MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Writes the given update tag value. Unlike most helpers here, an exception returns False
    ''' without showing a message.
    ''' </summary>
    Private Function Ecrire_Tag_MiseAJOur(ByVal int_Num_Tag_MAJ As UInteger) As Boolean
        Dim result As tErrorCode, result_ks As UInteger
        Try
            result_ks = UniKey_Write_UpdateTag(Handle, int_Num_Tag_MAJ)
            result = CType(result_ks, tErrorCode)
            If result = tErrorCode.SUCCESS Then
                Return True
            Else
                MessageErreur("Impossible d'écrire la clé" + vbCrLf + vbCrLf + result.ToString, MSG_TITLE, "Ecrire_Tag_MiseAJOur", MessageBoxIcon.Error)
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Vendor logon with all four current password words. Ecrire opens the key this way before any
    ''' module or memory write.
    ''' </summary>
    Private Function Ouvrir_Cle_Vendeur() As Boolean
        Try
            Dim result As tErrorCode
            Dim result_ks As UInteger

            result_ks = UniKey_Vender_Logon(Handle, m_password1_key, m_password2_key _
                                            , m_password3_key, m_password4_key)

            result = CType(result_ks, tErrorCode)
            If result = tErrorCode.SUCCESS Then
                Return True
            Else
                MessageErreur("Impossible de se connecter à la clé" + vbCrLf + vbCrLf + result.ToString, MSG_TITLE, "Ouvrir_Cle_Vendeur", MessageBoxIcon.Error)
                Return False
            End If
        Catch ex As Exception
            MessageErreur(ex.Message, MSG_TITLE, "Ouvrir_cle_Vendeur", MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' User logon with the first two current password words. Lire_Module calls it before every
    ''' read, so each slot read repeats the logon.
    ''' </summary>
    Private Function Ouvrir_Cle_Utilisateur() As Boolean
        Try
            Dim result As tErrorCode
            Dim result_ks As UInteger

            result_ks = UniKey_User_Logon(Handle, m_password1_key, m_password2_key)

            result = CType(result_ks, tErrorCode)
            If result = tErrorCode.SUCCESS Then
                Return True
            Else
                MessageErreur("Impossible de se connecter à la clé" + vbCrLf + vbCrLf + result.ToString, MSG_TITLE, "Ouvrir_Cle_Utilisateur", MessageBoxIcon.Error)
                Return False
            End If
        Catch ex As Exception
            MessageErreur(ex.Message, MSG_TITLE, "Ouvrir_Cle_Utilisateur", MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Stamps a state string derived from the hardware id into key memory. The seed call turns
    ''' IdHardware into four values. Memory is first blanked with 150 spaces, then overwritten with
    ''' prefix|v1|v2|v3|v4, where the prefix depends on the key type.
    ''' </summary>
    Private Function Ecrire_Memoire(ByVal s_Module As UShort) As Boolean
        Dim Pret1, Pret2, Pret3, Pret4 As UShort
        Dim result As UInteger
        Dim etatCle As String
        Dim intMonoOuMultiUser As Integer
        Dim tbl_Byte() As Byte
        Dim result_ks As tErrorCode   ' on fait un cast juste pour avoir plus de liberté sur les valeurs de Enumerable

        Try
            result = UniKey_Seed(Handle, CUInt(IdHardware), Pret1, Pret2, Pret3, Pret4)
            result_ks = CType(result, tErrorCode)
            If result_ks <> tErrorCode.SUCCESS Then
                MessageErreur("Calcul du Seed impossible" + vbCrLf + vbCrLf + result_ks.ToString, MSG_TITLE, "Ecrire_Memoire", MessageBoxIcon.Error)
                Return False
            End If

            ' Mise en forme Etat de la cle
            If m_TypeCle = tTypeCle.Monoposte Then
                ' The prefix is the key type code minus a constant per type; types other than
                ' single-post and network get -1.
                intMonoOuMultiUser = tTypeCle.Monoposte - 103
            ElseIf m_TypeCle = tTypeCle.Reseau Then
                intMonoOuMultiUser = tTypeCle.Reseau - 102
            Else
                intMonoOuMultiUser = -1
            End If

            ' The result of the blanking write is not checked; only the state string write decides
            ' the return value. Because the state string is shorter, the rest of the blanked area
            ' keeps its spaces.
            Ecrire_Memory(s_Module, System.Text.Encoding.Default.GetBytes(" ".ToString.PadLeft(150)))
            ' Example: prefix -1 with seed values 10, 20, 30 and 40 gives "-1|10|20|30|40", 14
            ' characters.
            etatCle = intMonoOuMultiUser & "|" & Pret1 & "|" & Pret2 & "|" & Pret3 & "|" & Pret4

            ' conversion en byte
            tbl_Byte = System.Text.Encoding.Default.GetBytes(etatCle)


            If Not Ecrire_Memory(s_Module, tbl_Byte) Then
                Return False
            End If

            Return True

        Catch ex As Exception
            MessageErreur(ex.Message, MSG_TITLE, "Ecrire_Memoire", MessageBoxIcon.Error)
            Return False
        End Try
    End Function

#End Region

#End Region

#Region "Gestion des Erreurs"
    ' Procédure pour afficher un message d'erreur
    Public Sub MessageErreur(ByVal str_Message As String _
                             , ByVal str_Fenetre As String _
                             , ByVal str_Titre As String _
                             , Optional ByVal Type_Icone As System.Windows.Forms.MessageBoxIcon = System.Windows.Forms.MessageBoxIcon.Error)
        ' Shows the message under a fixed lead-in, with a caption made of the window name followed
        ' by the method name in brackets; Type_Icone defaults to the error icon.
        DevExpress.XtraEditors.XtraMessageBox.Show("Un problème a été rencontré, en voici un descriptif : " + vbCrLf + vbCrLf + str_Message, str_Fenetre & " [" & str_Titre & "]", MessageBoxButtons.OK, Type_Icone)
    End Sub
#End Region

End Class
