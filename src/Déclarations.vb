' Holds the program-wide state shared through one module: a font scale ratio, a reusable
' file-dialog option set, message-box fields, counters, and structures for individuals, distance
' data and chromosome segments. Forms read and write these Public members directly without
' qualification, so a value set by one form, such as UNb from the TSV converter, stays visible to
' every other until overwritten. The structures are plain containers except for
' VarAFTD.Initialize, and their arrays start as Nothing until a caller ReDims them.
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Windows.Forms.MessageBox
Imports System.Convert
Imports System.Math
Module Déclarations

#Region " Variables Declarations "

    '*******************
    '* Vars Scale Font *
    '*******************

    Public FTP As Single '            Font Ratio

    '*********************
    '* T Structures Vars *
    '*********************

    '************* VarAFTD *****************
    '* Variable ArrayToData (TYPE)         *
    '***************************************
    Structure VarAFTD
        Dim Typ As String
        Dim Ploidie As Byte
        Dim Chemin As String
        Dim Nom As String
        Dim Ni As Integer
        Dim Nv As Integer
        Dim Id() As Integer                   ' indices des individus
        Dim IdV() As String                   ' chaine de Id
        Dim VS1() As Short
        Dim VL1() As Long
        Dim EL1() As Long
        Dim VD1() As Double
        Dim VT2(,) As Char
        Dim Voc1() As Byte                    ' Vocabulaire
        Dim Comment As String
        Dim V_Short As Boolean
        Dim L_V_Short As Boolean
        ''' <summary>
        ''' VB structures cannot declare a parameterless Sub New, so these defaults apply only when
        ''' a caller invokes Initialize explicitly; otherwise both flags start False.
        ''' </summary>
        Public Sub Initialize()
            L_V_Short = True
            V_Short = False
        End Sub
    End Structure

    '**********
    '* Groups *
    '**********

    Structure ConcatAll
        Dim Rep As String
        Dim Fich As String
        Dim NGRs As Integer
        Dim GRs() As String
        Dim NG As Integer
        Dim NG1 As Integer
        ''' <summary>
        ''' This UNb is a field of each ConcatAll value, separate from the module-level UNb below.
        ''' </summary>
        Dim UNb As Integer
        Dim Acc() As String '               Classes
    End Structure

    '**************************
    ' Choix d'un fichier
    '**************************

    Structure Chx_Fich
        ''' <summary>
        ''' The converter sets this True, together with RequireExt and CancelError, when choosing
        ''' the VCF file to create.
        ''' </summary>
        Dim Ecrit As Boolean
        Dim Filters As String               ' Filtre de fichier
        Dim FilterIndex As Short            ' Index du filtre
        Dim DefaultExt As String            ' Extension par defaut
        Dim AddExtension As Boolean         ' Ajout Extension ?
        Dim RequireExt As String            ' Extension pour affichage ?
        Dim FileName As String              ' Nom avec Chemin
        Dim FileNames As String()           ' Collection des noms
        Dim InitDir As String               ' Rep. Init.
        Dim DialogTitle As String           ' Titre de la fenetre
        Dim CancelError As Boolean          ' Erreur si Cancel
        Dim Multiple As Boolean             ' Start Multiple Files Selection if true
        Dim ExtDiff As Boolean              ' True => Diff File Extension Name if Multiple Files Selection
        Dim ConfirmEcrase As Boolean        ' Ask if File already exists
        Dim MustExist As Boolean            ' File must Exist
        Dim LectSeule As Boolean            ' Read_Only Mode
    End Structure
    ''' <summary>
    ''' One shared value backs every file dialog, so fields set for one dialog stay in it until
    ''' changed; the converter passes it to Chx_FichInit before setting each dialog's options.
    ''' </summary>
    Public Fich_Opt As Chx_Fich

    '*****************
    ' Var messageBox *
    '*****************

    Public Title As String  ' Title
    ''' <summary>
    ''' The converter builds Msg line by line with vbCrLf, combines OkOnly and Information into
    ''' DgDef, and stores the MsgBox result in Response.
    ''' </summary>
    Public Msg As String    ' Message
    Public DgDef As MsgBoxStyle ' Buttons and Icon displayed
    Public Response As MsgBoxResult     ' Response From MsgBox
    '-----------------------------------------------------------------------------------------------------------------------------

#End Region

#Region "Structures"

    ''' <summary>
    ''' Limit, Seg and Chr_Seg nest: a Chr_Seg holds an array of Seg and each Seg an array of Limit.
    ''' </summary>
    Structure Limit
        Dim Pos As Single
        Dim Al() As SByte
    End Structure
    Structure Seg
        Dim Chr_Num As Byte
        Dim Chr_Name As String
        Dim a() As Limit
    End Structure
    Structure Chr_Seg
        Dim Name As String
        Dim LV() As Seg
    End Structure

    Public ISeg As Chr_Seg
    Public ISpAll As Chr_Seg

    ''' <summary>
    ''' SR and SW are reference types, so copying a Dissim copies only the references and both
    ''' copies use the same reader and writer.
    ''' </summary>
    Structure Dissim
        Dim Chemin As String
        Dim Nom As String
        Dim SR As TextReader
        Dim SW As TextWriter
        Dim Ni As Integer
        Dim Nti As Integer
        Dim Id() As Integer
        Dim IdInv() As Integer
        Dim DD1() As Double
        Dim DL1() As Long
        Dim DDec1() As Decimal
        Dim D2L(,) As Long
        Dim Version_Boot As Byte
        Dim NBBoot As Short
        Dim Comment As String
        Dim Min As Double
        Dim MinL As Long
        Dim Mini As Double
        Dim Max As Double
        Dim VInt As Short
        Dim VDec As Short
        Dim S() As Double
        Dim Som As Double
        Dim Typ As String
    End Structure
    Structure Ifiant ' Correspondance
        Dim Chemin As String
        Dim Nom As String
        Dim NiId As Integer
        Dim Nv As Integer
        Dim IdId() As Integer
        Dim IdId_Inv() As Integer
        Dim Ident(,) As String
        Dim Id_Num() As Boolean
        Dim Comment As String
    End Structure
    Public IFI As Ifiant
    Public UName() As String
    ''' <summary>
    ''' Set by the TSV converter to the number of samples found in the header, or 0 when the header
    ''' layout is not recognised; later readers see the last value written.
    ''' </summary>
    Public UNb As Integer
    Public Results() As Resultats
    Public NbRes As Short
    Public NbResAct As Short
    Public TabPos() As Integer
    Public Marge_Droite As Short
    Public NomRep As String
    Public NomFich As String
    Public Annul As Boolean


    Public NbArbres As Short
    Public NumArbre As Short
    Public Arbres_Util() As Boolean
    Public ArbreATracer As String
    Public ModCoul As Boolean
    Public Couleurs() As Color
    Public WCI As Byte
    Public T_Appelant As String

    Public Name_Chr As String
    Public Num_CH As Byte
    Public NumSpec As Integer
    Public NameSpec As String
    Public Entete As String
    Public CurGroup As ConcatAll
    Public T_CI As T_CIndividus
    Public T_I_Sin As T_SIndividus
    Public T_I_Acc As T_SIndividus
    Public T_I_Cs As T_SIndividusCs
    ''' <summary>
    ''' T_CIndividus and T_SIndividus have the same fields except Couleur; T_SIndividusCs adds the
    ''' CS_ and Cs_ settings and a two-dimensional GTE array to the same individual fields.
    ''' </summary>
    Structure T_CIndividus
        Dim Ind0() As String
        Dim Id_Num As Boolean
        Dim Id_Name As String
        Dim Ind1() As Integer
        Dim Ind2() As Byte
        Dim Couleur() As Byte
        Dim Indiv() As Integer
        Dim Ni As Integer
        Dim Nti As Integer
    End Structure
    Structure T_SIndividus
        Dim Ind0() As String
        Dim Id_Num As Boolean
        Dim Id_Name As String
        Dim Ind1() As Integer
        Dim Ind2() As Byte
        Dim Indiv() As Integer
        Dim Ni As Integer
        Dim Nti As Integer
    End Structure
    Structure T_SIndividusCs
        Dim CS_Name As String
        Dim Cs_Nb As Integer
        Dim Cs_MinNb As Integer
        Dim Cs_PcCs As Integer
        Dim Ind0() As String
        Dim Id_Num As Boolean
        Dim Id_Name As String
        Dim Ind1() As Integer
        Dim Ind2() As Byte
        Dim Indiv() As Integer
        Dim Ni As Integer
        Dim Nti As Integer
        Dim GTE(,) As Long
    End Structure
#End Region

    End Module
