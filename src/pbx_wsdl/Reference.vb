' Defines the data records and the completion-event plumbing for a SOAP client of a PBX web
' service. Record classes such as UserInfo, CallInfo, RegInfo, Device and Presence carry SoapType
' attributes, so XmlSerializer reads and writes them in SOAP-encoded form under one shared XML
' namespace. AnyInfo bundles arrays of users, calls, registrations and Info entries, and
' PollCompletedEventArgs.Result returns it, so a poll reply fans out through AnyInfo into the
' other record types. Each *CompletedEventArgs class stores the object array handed to its
' constructor and reads it by fixed index: slot 0 is Result, and higher slots hold the further
' named values. The closing delegates are the completion-event signatures; those typed with plain
' AsyncCompletedEventArgs expose only error, cancellation and user state.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace pbx_wsdl

    ''' <summary>
    ''' Every record class here carries this same attribute set. SoapType places the class in the
    ''' service's XML namespace for SOAP-encoded serialization, and Serializable permits runtime
    ''' serialization. DebuggerStepThrough makes the debugger step over the trivial accessors, and
    ''' DesignerCategory("code") opens the class in the code view rather than a designer. The SOAP
    ''' type name defaults to the class name when SoapType has no TypeName, so renaming a class
    ''' changes the wire name, and the new name must still match the service's schema.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://pelvovo.com/pbx"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AnyInfo

        ''' <summary>
        ''' Starts as Nothing, not an empty array, so a reader must check for Nothing before
        ''' looping. The property returns this same array instance and never copies it, so element
        ''' changes show through every holder of this AnyInfo.
        ''' </summary>
        Private userField() As UserInfo

        ''' <summary>
        ''' Call records. The property is written [call] because Call is a Visual Basic keyword; the
        ''' brackets are not part of the name, so it serializes as call.
        ''' </summary>
        Private callField() As CallInfo

        ''' <summary>
        ''' Registration records, also Nothing until the service supplies them or a caller assigns
        ''' an array.
        ''' </summary>
        Private regField() As RegInfo

        ''' <summary>
        ''' Top-level Info entries, kept apart from the info arrays nested inside UserInfo, RegInfo
        ''' and CallInfo, which belong to their individual records.
        ''' </summary>
        Private infoField() As Info

        '''<remarks/>
        Public Property user() As UserInfo()
            Get
                ' The accessors in these record classes pass values straight through, with no
                ' validation, copying or null handling. Any check on counts, ranges or missing
                ' values has to happen in the code that consumes the record.
                Return Me.userField
            End Get
            Set(value As UserInfo())
                Me.userField = value
            End Set
        End Property

        '''<remarks/>
        Public Property [call]() As CallInfo()
            Get
                Return Me.callField
            End Get
            Set(value As CallInfo())
                Me.callField = value
            End Set
        End Property

        '''<remarks/>
        Public Property reg() As RegInfo()
            Get
                Return Me.regField
            End Get
            Set(value As RegInfo())
                Me.regField = value
            End Set
        End Property

        '''<remarks/>
        Public Property info() As Info()
            Get
                Return Me.infoField
            End Get
            Set(value As Info())
                Me.infoField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://pelvovo.com/pbx"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UserInfo

        ''' <summary>
        ''' Held as a string. Nothing here parses it or checks its format, so any value the service
        ''' sends is stored unchanged.
        ''' </summary>
        Private guidField As String

        ''' <summary>
        ''' A new UserInfo starts with this flag False. It has no Specified companion, so the
        ''' serializer cannot leave it out, and an unset value goes out as False.
        ''' </summary>
        Private activeField As Boolean

        ''' <summary>
        ''' No code in this class decodes this integer. Because 0 is both the default and a value
        ''' the service could send, a freshly built record cannot be told apart from one that
        ''' reports 0.
        ''' </summary>
        Private stateField As Integer

        ''' <summary>
        ''' Plain integer with no range check on set.
        ''' </summary>
        Private channelField As Integer

        ''' <summary>
        ''' Also an undecoded integer that defaults to 0, like state and channel.
        ''' </summary>
        Private alertField As Integer

        ''' <summary>
        ''' cn, dn, e164 and h323 also appear on No with the same string types. The two classes
        ''' share no base type, so copying between them has to be done field by field.
        ''' </summary>
        Private cnField As String

        Private dnField As String

        Private typeField As String

        Private e164Field As String

        Private h323Field As String

        Private domainField As String

        ''' <summary>
        ''' Boolean with no Specified companion, so it defaults to False and that value is sent
        ''' whenever the record is serialized.
        ''' </summary>
        Private h323emailField As Boolean

        ''' <summary>
        ''' An array, so one user can carry several addresses. It is Nothing rather than empty when
        ''' none were set or sent.
        ''' </summary>
        Private emailField() As String

        ''' <summary>
        ''' Nested Presence record, Nothing unless the reply carried one or a caller assigned it.
        ''' Readers must check it before touching status, activity or note.
        ''' </summary>
        Private presenceField As Presence

        Private locField As String

        Private nodeField As String

        Private nodenumField As String

        ''' <summary>
        ''' The property is written [object] because Object is a keyword. The brackets are dropped
        ''' in the name, so it serializes as object.
        ''' </summary>
        Private objectField As String

        ''' <summary>
        ''' Paired with cfgFieldSpecified below, following XmlSerializer's Specified convention. cfg
        ''' is written only when cfgSpecified is True, and the serializer sets cfgSpecified to True
        ''' when cfg arrives in a reply. Example: setting cfg = True without cfgSpecified = True
        ''' drops the element, so the service never receives the True.
        ''' </summary>
        Private cfgField As Boolean

        ''' <summary>
        ''' Defaults to False, so cfg stays out of outgoing messages until a caller sets this flag.
        ''' On a received record it separates an absent cfg from an explicit False.
        ''' </summary>
        Private cfgFieldSpecified As Boolean

        ''' <summary>
        ''' Group memberships, each a name with its own active flag. Nothing when the user has none
        ''' listed.
        ''' </summary>
        Private groupsField() As Group

        ''' <summary>
        ''' Per-user Info entries, independent of the top-level array in AnyInfo.
        ''' </summary>
        Private infoField() As Info

        '''<remarks/>
        Public Property guid() As String
            Get
                Return Me.guidField
            End Get
            Set(value As String)
                Me.guidField = value
            End Set
        End Property

        '''<remarks/>
        Public Property active() As Boolean
            Get
                Return Me.activeField
            End Get
            Set(value As Boolean)
                Me.activeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property state() As Integer
            Get
                Return Me.stateField
            End Get
            Set(value As Integer)
                Me.stateField = value
            End Set
        End Property

        '''<remarks/>
        Public Property channel() As Integer
            Get
                Return Me.channelField
            End Get
            Set(value As Integer)
                Me.channelField = value
            End Set
        End Property

        '''<remarks/>
        Public Property alert() As Integer
            Get
                Return Me.alertField
            End Get
            Set(value As Integer)
                Me.alertField = value
            End Set
        End Property

        '''<remarks/>
        Public Property cn() As String
            Get
                Return Me.cnField
            End Get
            Set(value As String)
                Me.cnField = value
            End Set
        End Property

        '''<remarks/>
        Public Property dn() As String
            Get
                Return Me.dnField
            End Get
            Set(value As String)
                Me.dnField = value
            End Set
        End Property

        '''<remarks/>
        Public Property type() As String
            Get
                Return Me.typeField
            End Get
            Set(value As String)
                Me.typeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property e164() As String
            Get
                Return Me.e164Field
            End Get
            Set(value As String)
                Me.e164Field = value
            End Set
        End Property

        '''<remarks/>
        Public Property h323() As String
            Get
                Return Me.h323Field
            End Get
            Set(value As String)
                Me.h323Field = value
            End Set
        End Property

        '''<remarks/>
        Public Property domain() As String
            Get
                Return Me.domainField
            End Get
            Set(value As String)
                Me.domainField = value
            End Set
        End Property

        '''<remarks/>
        Public Property h323email() As Boolean
            Get
                Return Me.h323emailField
            End Get
            Set(value As Boolean)
                Me.h323emailField = value
            End Set
        End Property

        '''<remarks/>
        Public Property email() As String()
            Get
                Return Me.emailField
            End Get
            Set(value As String())
                Me.emailField = value
            End Set
        End Property

        '''<remarks/>
        Public Property presence() As Presence
            Get
                Return Me.presenceField
            End Get
            Set(value As Presence)
                Me.presenceField = value
            End Set
        End Property

        '''<remarks/>
        Public Property loc() As String
            Get
                Return Me.locField
            End Get
            Set(value As String)
                Me.locField = value
            End Set
        End Property

        '''<remarks/>
        Public Property node() As String
            Get
                Return Me.nodeField
            End Get
            Set(value As String)
                Me.nodeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property nodenum() As String
            Get
                Return Me.nodenumField
            End Get
            Set(value As String)
                Me.nodenumField = value
            End Set
        End Property

        '''<remarks/>
        Public Property [object]() As String
            Get
                Return Me.objectField
            End Get
            Set(value As String)
                Me.objectField = value
            End Set
        End Property

        '''<remarks/>
        Public Property cfg() As Boolean
            Get
                Return Me.cfgField
            End Get
            Set(value As Boolean)
                Me.cfgField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property cfgSpecified() As Boolean
            Get
                ' SoapIgnore keeps this flag out of the message. It only decides whether cfg is
                ' written and reports whether cfg was received.
                Return Me.cfgFieldSpecified
            End Get
            Set(value As Boolean)
                Me.cfgFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property groups() As Group()
            Get
                Return Me.groupsField
            End Get
            Set(value As Group())
                Me.groupsField = value
            End Set
        End Property

        '''<remarks/>
        Public Property info() As Info()
            Get
                Return Me.infoField
            End Get
            Set(value As Info())
                Me.infoField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://pelvovo.com/pbx"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Presence

        ''' <summary>
        ''' PresenceStatus has two members, open and closed, and open is member 0, so a new Presence
        ''' reads as open until it is set. Unlike activity, status has no Specified flag and is sent
        ''' whatever its value.
        ''' </summary>
        Private statusField As PresenceStatus

        ''' <summary>
        ''' Defaults to appointment, the first PresenceActivity member with value 0. The separate
        ''' Specified flag below is what lets a Presence express "no activity" at all.
        ''' </summary>
        Private activityField As PresenceActivity

        ''' <summary>
        ''' Must be set True together with activity when sending. Example: activity = busy with
        ''' activitySpecified left False sends no activity element. On a received record it is True
        ''' only when the reply contained an activity.
        ''' </summary>
        Private activityFieldSpecified As Boolean

        ''' <summary>
        ''' Free-text string, Nothing when absent. Neither the status nor the activity value affects
        ''' it.
        ''' </summary>
        Private noteField As String

        '''<remarks/>
        Public Property status() As PresenceStatus
            Get
                ' PresenceActivity values travel by name, not by number. Members whose wire names
                ' contain hyphens (in-transit, looking-for-work, on-the-phone, permanent-absence)
                ' are mapped with SoapEnum, so renaming such a member must keep its SoapEnum text.
                ' Reordering members changes only their numeric values, which matters only for
                ' code that casts them to integers.
                Return Me.statusField
            End Get
            Set(value As PresenceStatus)
                Me.statusField = value
            End Set
        End Property

        '''<remarks/>
        Public Property activity() As PresenceActivity
            Get
                Return Me.activityField
            End Get
            Set(value As PresenceActivity)
                Me.activityField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property activitySpecified() As Boolean
            Get
                Return Me.activityFieldSpecified
            End Get
            Set(value As Boolean)
                Me.activityFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property note() As String
            Get
                Return Me.noteField
            End Get
            Set(value As String)
                Me.noteField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://pelvovo.com/pbx"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Device

        ''' <summary>
        ''' Device holds exactly two strings, hw and text, with no other state. Arrays of these come
        ''' back through DevicesCompletedEventArgs.Result.
        ''' </summary>
        Private hwField As String

        ''' <summary>
        ''' Stored as given; nothing here trims or checks it.
        ''' </summary>
        Private textField As String

        '''<remarks/>
        Public Property hw() As String
            Get
                Return Me.hwField
            End Get
            Set(value As String)
                Me.hwField = value
            End Set
        End Property

        '''<remarks/>
        Public Property text() As String
            Get
                Return Me.textField
            End Get
            Set(value As String)
                Me.textField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://pelvovo.com/pbx"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RegInfo

        ''' <summary>
        ''' Boolean defaulting to False, always serialized because it has no Specified companion.
        ''' </summary>
        Private activeField As Boolean

        ''' <summary>
        ''' user and reg are plain integers. Nothing in this class ties user to a UserInfo record,
        ''' so matching registrations to users is left to the caller.
        ''' </summary>
        Private userField As Integer

        Private regField As Integer

        Private hwField As String

        ''' <summary>
        ''' Held as a string with no format check.
        ''' </summary>
        Private soapField As String

        ''' <summary>
        ''' Per-registration Info entries, Nothing when none were sent.
        ''' </summary>
        Private infoField() As Info

        '''<remarks/>
        Public Property active() As Boolean
            Get
                Return Me.activeField
            End Get
            Set(value As Boolean)
                Me.activeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property user() As Integer
            Get
                Return Me.userField
            End Get
            Set(value As Integer)
                Me.userField = value
            End Set
        End Property

        '''<remarks/>
        Public Property reg() As Integer
            Get
                Return Me.regField
            End Get
            Set(value As Integer)
                Me.regField = value
            End Set
        End Property

        '''<remarks/>
        Public Property hw() As String
            Get
                Return Me.hwField
            End Get
            Set(value As String)
                Me.hwField = value
            End Set
        End Property

        '''<remarks/>
        Public Property soap() As String
            Get
                Return Me.soapField
            End Get
            Set(value As String)
                Me.soapField = value
            End Set
        End Property

        '''<remarks/>
        Public Property info() As Info()
            Get
                Return Me.infoField
            End Get
            Set(value As Info())
                Me.infoField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://pelvovo.com/pbx"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Info

        ''' <summary>
        ''' Info pairs a type string with an integer vali and a string vals. The class does not say
        ''' which of the two a given type fills, so a reader should not assume both are meaningful.
        ''' An absent vali reads as 0 and an absent vals as Nothing.
        ''' </summary>
        Private typeField As String

        ''' <summary>
        ''' Integer slot that defaults to 0, so a missing value and a real 0 look the same.
        ''' </summary>
        Private valiField As Integer

        ''' <summary>
        ''' String slot, Nothing when absent.
        ''' </summary>
        Private valsField As String

        '''<remarks/>
        Public Property type() As String
            Get
                Return Me.typeField
            End Get
            Set(value As String)
                Me.typeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property vali() As Integer
            Get
                Return Me.valiField
            End Get
            Set(value As Integer)
                Me.valiField = value
            End Set
        End Property

        '''<remarks/>
        Public Property vals() As String
            Get
                Return Me.valsField
            End Get
            Set(value As String)
                Me.valsField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://pelvovo.com/pbx"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class No

        ''' <summary>
        ''' No carries a type string plus the same four strings that UserInfo holds (cn, dn, e164,
        ''' h323). CallInfo keeps an array of these records.
        ''' </summary>
        Private typeField As String

        Private cnField As String

        Private dnField As String

        Private e164Field As String

        Private h323Field As String

        '''<remarks/>
        Public Property type() As String
            Get
                Return Me.typeField
            End Get
            Set(value As String)
                Me.typeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property cn() As String
            Get
                Return Me.cnField
            End Get
            Set(value As String)
                Me.cnField = value
            End Set
        End Property

        '''<remarks/>
        Public Property dn() As String
            Get
                Return Me.dnField
            End Get
            Set(value As String)
                Me.dnField = value
            End Set
        End Property

        '''<remarks/>
        Public Property e164() As String
            Get
                Return Me.e164Field
            End Get
            Set(value As String)
                Me.e164Field = value
            End Set
        End Property

        '''<remarks/>
        Public Property h323() As String
            Get
                Return Me.h323Field
            End Get
            Set(value As String)
                Me.h323Field = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://pelvovo.com/pbx"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CallInfo

        ''' <summary>
        ''' user, call and reg are plain integers. No code here links them to UserInfo or RegInfo
        ''' records, so any cross-reference is made by the caller.
        ''' </summary>
        Private userField As Integer

        ''' <summary>
        ''' Exposed as [call] because Call is a keyword, and it serializes as call.
        ''' </summary>
        Private callField As Integer

        Private regField As Integer

        Private activeField As Boolean

        ''' <summary>
        ''' An undecoded integer that defaults to 0, like the state on UserInfo; the two are
        ''' separate fields with no shared meaning enforced here.
        ''' </summary>
        Private stateField As Integer

        ''' <summary>
        ''' Array of No records, exposed through a property that is also named No. It is Nothing
        ''' until the reply or a caller fills it.
        ''' </summary>
        Private noField() As No

        ''' <summary>
        ''' Free-form string, Nothing when the reply has none.
        ''' </summary>
        Private msgField As String

        ''' <summary>
        ''' Per-call Info entries, independent of those on users and registrations.
        ''' </summary>
        Private infoField() As Info

        '''<remarks/>
        Public Property user() As Integer
            Get
                Return Me.userField
            End Get
            Set(value As Integer)
                Me.userField = value
            End Set
        End Property

        '''<remarks/>
        Public Property [call]() As Integer
            Get
                Return Me.callField
            End Get
            Set(value As Integer)
                Me.callField = value
            End Set
        End Property

        '''<remarks/>
        Public Property reg() As Integer
            Get
                Return Me.regField
            End Get
            Set(value As Integer)
                Me.regField = value
            End Set
        End Property

        '''<remarks/>
        Public Property active() As Boolean
            Get
                Return Me.activeField
            End Get
            Set(value As Boolean)
                Me.activeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property state() As Integer
            Get
                Return Me.stateField
            End Get
            Set(value As Integer)
                Me.stateField = value
            End Set
        End Property

        '''<remarks/>
        Public Property No() As No()
            Get
                Return Me.noField
            End Get
            Set(value As No())
                Me.noField = value
            End Set
        End Property

        '''<remarks/>
        Public Property msg() As String
            Get
                Return Me.msgField
            End Get
            Set(value As String)
                Me.msgField = value
            End Set
        End Property

        '''<remarks/>
        Public Property info() As Info()
            Get
                Return Me.infoField
            End Get
            Set(value As Info())
                Me.infoField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://pelvovo.com/pbx"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Group

        ''' <summary>
        ''' A group name string paired with an active flag. UserInfo.groups holds one Group per
        ''' membership.
        ''' </summary>
        Private groupField As String

        ''' <summary>
        ''' Defaults to False, and it is always serialized because it has no Specified companion.
        ''' </summary>
        Private activeField As Boolean

        '''<remarks/>
        Public Property group() As String
            Get
                Return Me.groupField
            End Get
            Set(value As String)
                Me.groupField = value
            End Set
        End Property

        '''<remarks/>
        Public Property active() As Boolean
            Get
                Return Me.activeField
            End Get
            Set(value As Boolean)
                Me.activeField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://pelvovo.com/pbx")>  _
    Public Enum PresenceStatus

        '''<remarks/>
        open

        '''<remarks/>
        closed
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://pelvovo.com/pbx")>  _
    Public Enum PresenceActivity

        '''<remarks/>
        appointment

        '''<remarks/>
        away

        '''<remarks/>
        breakfast

        '''<remarks/>
        busy

        '''<remarks/>
        dinner

        '''<remarks/>
        holiday

        '''<remarks/>
        <System.Xml.Serialization.SoapEnumAttribute("in-transit")>  _
        intransit

        '''<remarks/>
        <System.Xml.Serialization.SoapEnumAttribute("looking-for-work")>  _
        lookingforwork

        '''<remarks/>
        lunch

        '''<remarks/>
        meal

        '''<remarks/>
        meeting

        '''<remarks/>
        <System.Xml.Serialization.SoapEnumAttribute("on-the-phone")>  _
        onthephone

        '''<remarks/>
        other

        '''<remarks/>
        performance

        '''<remarks/>
        <System.Xml.Serialization.SoapEnumAttribute("permanent-absence")>  _
        permanentabsence

        '''<remarks/>
        playing

        '''<remarks/>
        presentation

        '''<remarks/>
        shopping

        '''<remarks/>
        sleeping

        '''<remarks/>
        spectator

        '''<remarks/>
        steering

        '''<remarks/>
        travel

        '''<remarks/>
        tv

        '''<remarks/>
        unknown

        '''<remarks/>
        vacation

        '''<remarks/>
        working

        '''<remarks/>
        worship

        '''<remarks/>
        dnd
    End Enum

    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class VersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Holds the reply values in the order the caller packed them. Each property reads one
        ''' fixed slot: Result at 0, then GatekeeperID, Location, FirmwareVersion and SerialNumber
        ''' at 1 to 4. The packing order and these indices must stay in step, or values land in the
        ''' wrong property or fail their casts.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend, so only code in this assembly constructs these objects. Error, cancellation and
        ''' user state go to the AsyncCompletedEventArgs base, and the array is stored as is,
        ''' without copying.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' RaiseExceptionIfNecessary runs before any slot is read. It throws
                ' TargetInvocationException wrapping Error when the call failed, or
                ' InvalidOperationException when it was cancelled. A failed or cancelled call
                ' therefore never yields a default value.
                Me.RaiseExceptionIfNecessary()
                ' CType from Object to Integer unboxes the stored value. In Visual Basic a Nothing
                ' slot converts to 0 rather than throwing.
                Return CType(Me.results(0), Integer)
            End Get
        End Property

        '''<remarks/>
        Public ReadOnly Property GatekeeperID() As String
            Get
                Me.RaiseExceptionIfNecessary()
                ' String slots pass through unchanged, so a Nothing at index 1 comes back as
                ' Nothing.
                Return CType(Me.results(1), String)
            End Get
        End Property

        '''<remarks/>
        Public ReadOnly Property Location() As String
            Get
                Me.RaiseExceptionIfNecessary()
                ' Example: for an array packed as {0, gk, loc, fw, sn}, Location returns loc from
                ' slot 2.
                Return CType(Me.results(2), String)
            End Get
        End Property

        '''<remarks/>
        Public ReadOnly Property FirmwareVersion() As String
            Get
                Me.RaiseExceptionIfNecessary()
                ' Same guard-then-cast pattern; it reads slot 3 only after the error and
                ' cancellation check.
                Return CType(Me.results(3), String)
            End Get
        End Property

        '''<remarks/>
        Public ReadOnly Property SerialNumber() As String
            Get
                Me.RaiseExceptionIfNecessary()
                ' Last slot read by this class. Any entries past index 4 are ignored.
                Return CType(Me.results(4), String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class EchoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Only slot 0 is read, and any further entries in the array are ignored.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Reading Result after a cancelled Echo throws InvalidOperationException instead
                ' of returning 0.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Integer)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AdminCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Result is a string at slot 0. A missing value reads as Nothing, not as an empty string.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class InitializeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Two slots are used: the Integer Result at 0 and key at 1.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Integer)
            End Get
        End Property

        '''<remarks/>
        Public ReadOnly Property key() As Integer
            Get
                Me.RaiseExceptionIfNecessary()
                ' key reads slot 1. A Nothing there converts to 0, which cannot be told apart from
                ' a real 0.
                Return CType(Me.results(1), Integer)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PollCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Slot 0 holds the AnyInfo built from the poll reply. It is the route by which a poll's
        ''' UserInfo, CallInfo, RegInfo and Info arrays reach the caller.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As AnyInfo
            Get
                Me.RaiseExceptionIfNecessary()
                ' CType to a reference type is a cast, not a conversion. A Nothing slot yields
                ' Nothing, and an object of another type throws InvalidCastException.
                Return CType(Me.results(0), AnyInfo)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LicenseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Single string Result at slot 0, Nothing when the reply has none.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DevicesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Single slot holding a Device array.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Device()
            Get
                Me.RaiseExceptionIfNecessary()
                ' Returns the same array object that is stored in results, so every reader of
                ' these event args shares it.
                Return CType(Me.results(0), Device())
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CallsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Single slot holding a CallInfo array, read the same way as the devices result.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As CallInfo()
            Get
                Me.RaiseExceptionIfNecessary()
                ' A Nothing slot yields Nothing rather than an empty array, so callers must check
                ' before iterating.
                Return CType(Me.results(0), CallInfo())
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UserInitializeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Integer Result at slot 0. Nothing converts to 0.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Integer)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UserCallCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Integer Result at slot 0, with the same error and cancellation guard as every other
        ''' result here.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Integer)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UserPickupCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Integer Result at slot 0. It can be read only after a successful, uncancelled
        ''' completion.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Integer)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UserRedirectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Boolean Result at slot 0.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary()
                ' Converting to Boolean turns a Nothing slot into False, which reads the same as
                ' an explicit False.
                Return CType(Me.results(0), Boolean)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UserRerouteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Boolean Result at slot 0, following the same Nothing-to-False rule as the redirect
        ''' result.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Boolean)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UserParkCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Integer Result at slot 0.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Integer)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UserMessageCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Integer Result at slot 0.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Integer)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UserLocalNumCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' String Result at slot 0, Nothing when absent.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UserFindDestinationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Slot 0 is the Boolean Result and slot 1 is the UserInfo exposed as user1. Both
        ''' properties call RaiseExceptionIfNecessary, so neither can be read from a failed or
        ''' cancelled call.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Boolean)
            End Get
        End Property

        '''<remarks/>
        Public ReadOnly Property user1() As UserInfo
            Get
                Me.RaiseExceptionIfNecessary()
                ' This class does not tie user1 to Result, so user1 can be Nothing whatever Result
                ' holds. Callers must check it separately.
                Return CType(Me.results(1), UserInfo)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class FindUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Single slot holding a UserInfo array, Nothing when the reply carried none.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As UserInfo()
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), UserInfo())
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UserLicenseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Boolean Result at slot 0. Nothing converts to False.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Boolean)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SetPresenceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Integer Result at slot 0.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Integer)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LocationUrlCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' String Result at slot 0. It reaches the caller only through the same error and
        ''' cancellation guard used by every class above.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")>  _
    Public Delegate Sub AdminCompletedEventHandler(ByVal sender As Object, ByVal e As AdminCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")>  _
    Public Delegate Sub CallsCompletedEventHandler(ByVal sender As Object, ByVal e As CallsCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")>  _
    Public Delegate Sub DevicesCompletedEventHandler(ByVal sender As Object, ByVal e As DevicesCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")>  _
    Public Delegate Sub EchoCompletedEventHandler(ByVal sender As Object, ByVal e As EchoCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")>  _
    Public Delegate Sub EndCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")>  _
    Public Delegate Sub FindUserCompletedEventHandler(ByVal sender As Object, ByVal e As FindUserCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")>  _
    Public Delegate Sub InitializeCompletedEventHandler(ByVal sender As Object, ByVal e As InitializeCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")>  _
    Public Delegate Sub LicenseCompletedEventHandler(ByVal sender As Object, ByVal e As LicenseCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")>  _
    Public Delegate Sub LocationUrlCompletedEventHandler(ByVal sender As Object, ByVal e As LocationUrlCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")>  _
    Public Delegate Sub PollCompletedEventHandler(ByVal sender As Object, ByVal e As PollCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")>  _
    Public Delegate Sub SetPresenceCompletedEventHandler(ByVal sender As Object, ByVal e As SetPresenceCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")>  _
    Public Delegate Sub UserCallCompletedEventHandler(ByVal sender As Object, ByVal e As UserCallCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")>  _
    Public Delegate Sub UserClearCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")>  _
    Public Delegate Sub UserConnectCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")>  _
    Public Delegate Sub UserCtCompleteCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")>  _
    Public Delegate Sub UserDTMFCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")>  _
    Public Delegate Sub UserEndCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")>  _
    Public Delegate Sub UserFindDestinationCompletedEventHandler(ByVal sender As Object, ByVal e As UserFindDestinationCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")>  _
    Public Delegate Sub UserHoldCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")>  _
    Public Delegate Sub UserInfoCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")>  _
    Public Delegate Sub UserInitializeCompletedEventHandler(ByVal sender As Object, ByVal e As UserInitializeCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")>  _
    Public Delegate Sub UserLicenseCompletedEventHandler(ByVal sender As Object, ByVal e As UserLicenseCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")>  _
    Public Delegate Sub UserLocalNumCompletedEventHandler(ByVal sender As Object, ByVal e As UserLocalNumCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")>  _
    Public Delegate Sub UserMediaTransferCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

End Namespace
