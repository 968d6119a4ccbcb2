' Declares the designer-managed part of the main form: a disposal override, the component
' container, the control fields bound with WithEvents, and a long list of class-level fields. No
' method shown reads or writes those fields, so they act as state that any member of Form1 can
' share. Dispose is the only logic here. It frees the designer container before handing off to the
' base form.
Imports System.Threading
Imports System.Net
Imports System.Net.Sockets
Imports System.IO
Imports System.Xml.XPath
Imports System.IO.FileStream
Imports System.Globalization
Imports System.DirectoryServices
Imports System.Media


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the component container
        ' throws, so the form's own handle and child controls are still released.
        Try
            ' disposing is False when the call comes from the finalizer, and then other managed
            ' objects must not be touched. components stays Nothing when the designer created no
            ' container, so the check avoids a NullReferenceException.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form.Dispose releases the window handle and disposes the controls in the
            ' form's Controls collection.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods declared with Handles on these fields receive events. If a field is
    ''' assigned a new control, the handlers move to the new object.
    ''' </summary>
    Friend WithEvents PlayerServer As System.Windows.Forms.TextBox
    Friend WithEvents SlavesLamp As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents MasterSlave As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents UserBuffer As System.Windows.Forms.Label
    Friend WithEvents PasswBuffer As System.Windows.Forms.Label
    Friend WithEvents SlaveCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ReadSlave As System.Windows.Forms.Button
    Friend WithEvents PathBuffer As System.Windows.Forms.Label
    Friend WithEvents BaseBuffer As System.Windows.Forms.Label
    Friend WithEvents NrPlayer As System.Windows.Forms.Label
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handlers can update the controls
    ''' above without Invoke.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PcapConverter As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button

    'play a audio recoring
    '-----------------------
    Public PlayMin As Integer
    ''' <summary>
    ''' Like every field here without an initializer, these start at their type default: Integer and
    ''' Double at 0, Boolean at False.
    ''' </summary>
    Public Playsec As Integer
    Public Playhour As Integer
    Public PlayDuration As Double
    Public Playcnt As Double
    Public PlayerStart As Boolean
    Public mouseOffset As Point 'window move
    ' Global variable that can be used in any sub() in the Form1 class
    Dim ResourceFilePath As String
    ''' <summary>
    ''' A class-level Dim is Private in Visual Basic, so these strings can only be reached from
    ''' inside Form1, unlike the Public fields around them.
    ''' </summary>
    Dim FileToPlay As String
    Dim ResourceURL As String

    Public SchirmMaxX As Integer
    Public SchirmMaxY As Integer
    Public sDrive As String
    Public myCFpath As String
    Public MapCF As Boolean
    Public TestF As Boolean
    Public RenOK As Boolean
    Public FileToProcess As Boolean
    Public StoreRoot As String
    Public MainlDelay As Integer
    Public DimCDR0 As Integer
    Public MyActDay As Integer
    Public Gag As Integer
    Public PlPP As Integer
    Public CDR0new As Boolean
    Public Edition As String
    Public Version As String
    Public Build As String
    Public Periode As String
    ''' <summary>
    ''' String fields start as Nothing. In Visual Basic, Nothing compares equal to "" with = and
    ''' concatenates as an empty string, but calling a method on it throws.
    ''' </summary>
    Public IOdir As String
    Public Blinken As Integer
    Public myRoot As String
    Public StartUpFase As Boolean
    Public ReportingOK As Boolean
    Public Doblinken As Boolean
    Public OldData As Boolean
    Public LicOK As Boolean
    Public HealthPointer As Integer
    Public HJpointer As Integer
    Public MAoff As Boolean
    Public SwapInternal As Boolean
    Public SwapIO As Boolean
    Public TCRec As Boolean
    Public TCrecursiv As Boolean

    Public SwapDDMM As Boolean
    Public TCRstring As String
    Public Amt As String
    Public CDRrec As String
    Public XMLextension As String
    Public XMLNumber As String
    Public AmLen As Integer
    Public DemoCNT As Integer

    Public TCRto As Integer

    ''' <summary>
    ''' Private and Nothing until assigned, so code must set it before reading its properties.
    ''' </summary>
    Private itm As ListViewItem

    Private pbxTimer As myPBX
    Private LicpbxTimer As myPBX
    ''' <summary>
    ''' Shared makes pbxUrl and pbxUser a single value per process, common to every Form1 instance,
    ''' while htps and the other fields belong to each instance.
    ''' </summary>
    Public Shared pbxUrl As String
    Public htps As String
    Public Shared pbxUser As String
    Public RecGroup As String
    Public pbxKey As Long
    ''' <summary>
    ''' One declaration gives two separate 64-bit Long fields, both starting at 0.
    ''' </summary>
    Public pbxSession, LicpbxSession As Long
    Public pbxUserId As Long
    Public Echoresult As Long
    Public tTick As Integer
    Public Synch As Boolean
    Public Echocheck As Boolean

    ''' <summary>
    ''' Declared as System.Array, so it can hold an array of any element type and rank. It stays
    ''' Nothing until an array is assigned.
    ''' </summary>
    Public SOAPgar As System.Array
    Public PCP As Integer

    Public AgentCNT As Integer
    Public RAgentCNT As Integer

    'Translation Service
    '--------------------
    'network stream (queue) creatn f.communication
    Private stream As NetworkStream
    'writer for stream
    Private streamw As StreamWriter
    'reader for stream
    Private streamr As StreamReader
    'client that connects to other
    'thread in which socket is created
    'nickname
    'prevents user to create more than one thread (multi-socket)
    Private StartupTCP As Boolean

    ''' <summary>
    ''' A TcpListener accepts connections only after Start is called, and it stays Nothing until one
    ''' is created.
    ''' </summary>
    Private server As TcpListener

    Public IPport As Integer


    'Local netwoork paths
    Public SecFW As DateTime
    ''' <summary>
    ''' DateTime fields start at DateTime.MinValue, so an unassigned value can be recognised by
    ''' comparing against it.
    ''' </summary>
    Public SecFC As DateTime
    Public SecFN As String
    Public SecFL As Double
    Public XMLfe As String
    Public ActPath As String
    Public MyLc As Integer
    Public MyAgpointer As Integer
    Public AppEnabled As Boolean
    Public RecEneabled As Boolean
    Public PingBoolean As Boolean
    Public LinkOK As Boolean
    Public Warschonmal As Boolean
    Public RecKeepAlive As Integer
    Public Threadcnt As Integer

    Public KeepAlive As Integer
    Public Instring As String

    Public UserSchluessel As String
    Public LicZuKlein As Boolean

    Public licAlCNT As Integer
    Public MeineGruppe As String

    Public MYconnect As Integer

    'AES cripto

    Public VerboseLog As Boolean
    Public Afile As String
    Public Bfile As String
    Public OrgDate As String
    Public ADim As Long
    Public BDim As Long


    Public SoxFlag As Boolean
    Public NoHalt As Boolean 'Forbid Halt
    Public StopRequest As Boolean

    Public StbyPBXactiv As Boolean 'Redundant Recording
    Public RepStbActive As Boolean 'Redundant Reporting
    Public ActivPBX As String


    Public Pfad As String

    Public MyOwnIP As String

    Public MystorePath As String
    Public MyConfStr As String
    ''' <summary>
    ''' Starts at DateTime.MinValue until assigned, so any comparison against the current time is
    ''' true for "later than" until the field is set.
    ''' </summary>
    Public RepDelay As DateTime
    'TCA[j, 0] = Datei
    'TCA[j, 1] = Aufnahmezetpunkt
    'TCA[j, 2] = CA Name
    'TCA[j, 3] = CA Extension
    'TCA[j, 4] = Anwesndheit
    'TCA[j, 5] = Storepath
    'TCA[j, 6] = Name aller Teilnehmer (mit Anwesenheitscheck)
    '0 = CDR Record
    '1 = Agent Online
    '2 = Agent Offline
    '3 = Recording Start
    '4 = Recording Stop
    Public AgntAct As Boolean
    Public ListVpointer As Integer
    Public SaveLater As Integer
    Public RecordGef As Boolean
    Public Agentgef As Boolean
    Public TCANowDel As Boolean
    'CT data
    Public RNDagn As Integer
    Public RNDsys As Integer
    Public RNDcnt As Integer
    Public myCTstring As String
    Public CTrecording As Boolean
    ''' <summary>
    ''' These Boolean flags all start False.
    ''' </summary>
    Public migration As Boolean
    Public Fileserv As Boolean
    Public httpMap As Boolean
    Public NetzwerkPfad As String
    Public IsWebDav As Boolean

    'Hiera
    Public GabbageCNT As Integer
    Public SetupCFuser As String
    Public SetupCFpass As String
    Public SetupCFpath As String
    Public SetupBasePath As String
    Public REPuser As String
    Public REPpass As String
    ''' <summary>
    ''' Starts at 0 like the other numeric fields in this group.
    ''' </summary>
    Public myerrlc As Integer
    Public MarkingRecords As Boolean
    Public Mark401 As Boolean
    Public myClrPBXip As String
    Public myClrRepIP As String
    Public Nursetup As Boolean
    Public savenotOK As Boolean
    Public DienstMode As Boolean
    Public myDBGstring As String
    Public RepRekur As Boolean

    'translate Form
    Public AESnoGo As Boolean
    Public httplpw As String

    Public serial As String
    Public Masterlic As Integer

    ''' <summary>
    ''' Liznr and TANlen start at 0, and the String fields after them start at Nothing.
    ''' </summary>
    Public Liznr As Integer
    Public TANxml As String
    Public TANlen As Integer
    Public myTAN As String
    Public myExtension As String
    Public LastError As String
    Public Lines As Boolean

    ''' <summary>
    ''' Public Integer that starts at 0. Any code holding a Form1 reference, including the Visual
    ''' Basic default instance, can change it.
    ''' </summary>
    Public SwapUnumber As Integer

    Public IndXML As String
    Public IndFull As String

End Class
