' Holds the data model for editing features and dimensions of a measurement program, plus helpers
' to copy it and to store grid layouts. ADObjectCloner makes deep copies by running an object
' through binary serialization and back. This is why the model classes carry the Serializable
' attribute: every object reachable from the one being cloned must support serialization.
' oAutoFeatures holds oAutoFeature records, oAllPPDimensions holds oOnePPDimension records, and
' AutoFeatureColumns keeps one Boolean per named auto-feature value. oDGVSettings stores column
' layouts as oOneColumn entries in an XML file, and its shared ResetDimensionDGV applies a fixed
' layout directly to the dimension grid on FrmMain.
Option Strict On

Imports System.IO
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports PCDLRN

Namespace FeatureEdit

''' <summary>
''' Copies object graphs by value through an in-memory binary round trip. No state is kept between
''' calls, so every member is Shared and can be called from anywhere.
''' </summary>
Public Class ADObjectCloner

    ''' <summary>
    ''' Serializes the graph to bytes and rebuilds it from them, so the result shares no object
    ''' references with the input. For example, cloning an oAutoFeatures list yields a new list of
    ''' new oAutoFeature objects, and editing the copy leaves the original untouched.
    ''' BinaryFormatter throws SerializationException when any reachable object's type is not
    ''' serializable. The caller must cast the returned Object back to the expected type.
    ''' </summary>
    Public Shared Function DeepClone(ByVal [Object] As Object) As Object
        Return DeserializeFromByteArray(SerializeToByteArray([Object]))
    End Function

    ''' <summary>
    ''' Serializes with the Clone streaming state, which ISerializable implementations and
    ''' serialization callbacks can read from their StreamingContext.
    ''' </summary>
    Public Shared Function SerializeToByteArray(ByVal [Object] As Object) As Byte()
        Dim Formatter As BinaryFormatter
        Dim MemStream As New MemoryStream()
        Dim Bytes() As Byte
        Dim Context As New StreamingContext(StreamingContextStates.Clone)
        Formatter = New BinaryFormatter(Nothing, Context)
        Formatter.Serialize(MemStream, [Object])
        ' Flush does nothing for a MemoryStream, and ToArray still returns the written bytes after
        ' Close, so closing before copying loses no data.
        MemStream.Flush()
        MemStream.Close()
        Bytes = MemStream.ToArray()
        Return Bytes
    End Function

    ''' <summary>
    ''' Reverses SerializeToByteArray, so the bytes must be BinaryFormatter output whose types can
    ''' be loaded in the current process. It uses the File streaming state rather than Clone, so a
    ''' type that inspects the context sees a different state on each half of DeepClone.
    ''' </summary>
    Public Shared Function DeserializeFromByteArray(ByVal by As Byte()) As Object
        Dim Formatter As BinaryFormatter
        Dim MemStream As New MemoryStream(by)
        Dim Result As Object
        Dim Context As New StreamingContext(StreamingContextStates.File)
        Formatter = New BinaryFormatter(Nothing, Context)
        Result = Formatter.Deserialize(MemStream)
        Return Result
    End Function

End Class

''' <summary>
''' Wraps the full list of dimension records in one serializable object, so the whole set can be
''' cloned or stored in a single call.
''' </summary>
<Serializable> _
Public Class oAllPPDimensions
    ''' <summary>
    ''' Starts as an empty list so callers can Add without assigning first. The setter replaces the
    ''' whole list and will accept Nothing.
    ''' </summary>
    Private _PPDimensions As New List(Of oOnePPDimension)
    Public Property PPDimensions As List(Of oOnePPDimension)
        Set(value As List(Of oOnePPDimension))
            _PPDimensions = value
        End Set
        Get
            Return _PPDimensions
        End Get
    End Property

End Class
''' <summary>
''' One dimension entry: a name, start and end locations held as oCmdUid values, a list of
''' oDimensionAxis entries and a feature ID, all stored without validation.
''' </summary>
<Serializable> _
Public Class oOnePPDimension
    Protected _name As String
    Public Overridable Property Name As String
        Set(value As String)
            _name = value
        End Set
        Get
            Return _name
        End Get
    End Property
    ''' <summary>
    ''' Both locations are created when the object is built, so a new dimension never has Nothing
    ''' here unless a caller assigns it.
    ''' </summary>
    Private _StartLocation As New oCmdUid

    Public Property StartLocation As oCmdUid
        Set(value As oCmdUid)
            _StartLocation = value
        End Set
        Get
            Return _StartLocation
        End Get
    End Property
    ''' <summary>
    ''' Empty by default, and the order of entries is kept as added.
    ''' </summary>
    Private _Axis As New List(Of oDimensionAxis)

    Public Property Axis As List(Of oDimensionAxis)
        Set(value As List(Of oDimensionAxis))
            _Axis = value
        End Set
        Get
            Return _Axis
        End Get
    End Property
    Private _EndLocation As New oCmdUid

    Public Property EndLocation As oCmdUid
        Set(value As oCmdUid)
            _EndLocation = value
        End Set
        Get
            Return _EndLocation
        End Get
    End Property
    Protected _FeatureID As String
    Public Overridable Property FeatureID As String
        Set(value As String)
            _FeatureID = value
        End Set
        Get
            Return _FeatureID
        End Get
    End Property
End Class


''' <summary>
''' One Auto-Feature (ID, Name, Feature-/Camera-Specific Data)
''' </summary>
''' <remarks> Is connected to an object in the
''' oAutoFeatures collecton</remarks>
<Serializable> _
Public Class oAutoFeature
    ''' <summary>
    ''' PCDLRN Command tied to this record. Because the class is Serializable, this field is part of
    ''' every DeepClone, so at clone time its value must be serializable or Nothing.
    ''' </summary>
    Protected _PCDCmd As Command
    Public Overridable Property PCDCmd() As Command
        Get
            Return _PCDCmd
        End Get
        Set(ByVal Value As Command)
            _PCDCmd = Value
        End Set
    End Property
    ''' <summary>
    ''' Bitmap supports binary serialization, so a cloned record gets its own copy of the image.
    ''' </summary>
    Protected _Image As Bitmap
    Public Overridable Property Image() As Bitmap
        Get
            Return _Image
        End Get
        Set(ByVal Value As Bitmap)
            _Image = Value
        End Set
    End Property
    ''' <summary>
    ''' FeatureIndexInPp and NumberInPP are separate fields. Nothing here keeps them in step, so
    ''' code that fills one must fill the other if both are read.
    ''' </summary>
    Protected _FeatureIndexInPp As Integer
    Public Overridable Property FeatureIndexInPp() As Integer
        Get
            Return _FeatureIndexInPp
        End Get
        Set(ByVal Value As Integer)
            _FeatureIndexInPp = Value
        End Set
    End Property
    ''' <summary>
    ''' Plain flag with no change tracking: assigning other properties does not set it, so editing
    ''' code must set it explicitly.
    ''' </summary>
    Protected _IsModifiedFeature As Boolean
    Public Overridable Property IsModifiedFeature() As Boolean
        Get
            Return _IsModifiedFeature
        End Get
        Set(ByVal Value As Boolean)
            _IsModifiedFeature = Value
        End Set
    End Property
    Protected _type As OBTYPE
    Public Overridable Property Type() As OBTYPE
        Get
            Return _type
        End Get
        Set(ByVal Value As OBTYPE)
            _type = Value
        End Set
    End Property
    Protected _name As String
    Public Overridable Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal Value As String)
            _name = Value
        End Set
    End Property
    ''' <summary>
    ''' The identifier is stored as two Long halves. Both are needed together, and neither is
    ''' derived from the other or from PCDCmd.
    ''' </summary>
    Protected _UIDHiPart As Long
    Public Overridable Property UIDHiPart() As Long
        Get
            Return _UIDHiPart
        End Get
        Set(ByVal Value As Long)
            _UIDHiPart = Value
        End Set
    End Property
    Protected _UIDLoPart As Long
    Public Overridable Property UIDLoPart() As Long
        Get
            Return _UIDLoPart
        End Get
        Set(ByVal Value As Long)
            _UIDLoPart = Value
        End Set
    End Property
    ''' <summary>
    ''' Unlike most members of this class, not Overridable, so derived classes cannot replace it.
    ''' </summary>
    Private _NumberInPP As Integer
    Public Property NumberInPP As Integer
        Set(value As Integer)
            _NumberInPP = value
        End Set
        Get
            Return _NumberInPP
        End Get
    End Property

    ''' <summary>
    ''' IsContactFeature and IsLaserFeature are independent Booleans. The class does not prevent
    ''' both, or neither, from being True.
    ''' </summary>
    Private _IsContactFeature As Boolean
    Public Overridable Property IsContactFeature As Boolean
        Set(value As Boolean)
            _IsContactFeature = value
        End Set
        Get
            Return _IsContactFeature
        End Get
    End Property

    Private _IsLaserFeature As Boolean
    Public Overridable Property IsLaserFeature As Boolean
        Set(value As Boolean)
            _IsLaserFeature = value
        End Set
        Get
            Return _IsLaserFeature
        End Get
    End Property

    ''' <summary>
    ''' Each Is...Feature flag is stored apart from the value property of the same name, for example
    ''' IsF_THICKNESSFeature and F_THICKNESS. Setting a value does not set its flag, and a False
    ''' flag does not clear the value.
    ''' </summary>
    Private _IsF_THICKNESSFeature As Boolean
    Public Overridable Property IsF_THICKNESSFeature As Boolean
        Set(value As Boolean)
            _IsF_THICKNESSFeature = value
        End Set
        Get
            Return _IsF_THICKNESSFeature
        End Get
    End Property

    Private _IsF_DEPTHFeature As Boolean
    Public Overridable Property IsF_DEPTHFeature As Boolean
        Set(value As Boolean)
            _IsF_DEPTHFeature = value
        End Set
        Get
            Return _IsF_DEPTHFeature
        End Get
    End Property
    Private _IsUSEPIN_TYPEFeature As Boolean
    Public Overridable Property IsUSEPIN_TYPEFeature As Boolean
        Set(value As Boolean)
            _IsUSEPIN_TYPEFeature = value
        End Set
        Get
            Return _IsUSEPIN_TYPEFeature
        End Get
    End Property

    Private _IsTHEO_DEPTHFeature As Boolean
    Public Overridable Property IsTHEO_DEPTHFeature As Boolean
        Set(value As Boolean)
            _IsTHEO_DEPTHFeature = value
        End Set
        Get
            Return _IsTHEO_DEPTHFeature
        End Get
    End Property

    Private _IsSNAP_TYPEFeature As Boolean
    Public Overridable Property IsSNAP_TYPEFeature As Boolean
        Set(value As Boolean)
            _IsSNAP_TYPEFeature = value
        End Set
        Get
            Return _IsSNAP_TYPEFeature
        End Get
    End Property

    Private _IsPERM_HITSFeature As Boolean
    Public Overridable Property IsPERM_HITSFeature As Boolean
        Set(value As Boolean)
            _IsPERM_HITSFeature = value
        End Set
        Get
            Return _IsPERM_HITSFeature
        End Get
    End Property
    Private _IsF_SPACERFeature As Boolean
    Public Overridable Property IsF_SPACERFeature As Boolean
        Set(value As Boolean)
            _IsF_SPACERFeature = value
        End Set
        Get
            Return _IsF_SPACERFeature
        End Get
    End Property
    Private _IsF_INDENTFeature As Boolean
    Public Overridable Property IsF_INDENTFeature As Boolean
        Set(value As Boolean)
            _IsF_INDENTFeature = value
        End Set
        Get
            Return _IsF_INDENTFeature
        End Get
    End Property
    Private _IsRADIUS_TYPEFeature As Boolean
    Public Overridable Property IsRADIUS_TYPEFeature As Boolean
        Set(value As Boolean)
            _IsRADIUS_TYPEFeature = value
        End Set
        Get
            Return _IsRADIUS_TYPEFeature
        End Get
    End Property

    Private _IsBF_MATH_TYPEFeature As Boolean
    Public Overridable Property IsBF_MATH_TYPEFeature As Boolean
        Set(value As Boolean)
            _IsBF_MATH_TYPEFeature = value
        End Set
        Get
            Return _IsBF_MATH_TYPEFeature
        End Get
    End Property

    ''' <summary>
    ''' Internal Value of SFIND_NOMS_TYPE (Radio-Button Selection)
    ''' </summary>
    ''' <remarks></remarks>
    Protected _iFIND_NOMS_TYPE As Integer
    ''' <summary>
    ''' The Integer and String forms of FIND_NOMS_TYPE are separate fields, so assigning one leaves
    ''' the other unchanged. Code that changes the selection must update both to keep them
    ''' consistent.
    ''' </summary>
    Public Property iFIND_NOMS_TYPE() As Integer
        Get
            Return _iFIND_NOMS_TYPE
        End Get
        Set(ByVal Value As Integer)
            _iFIND_NOMS_TYPE = Value
        End Set
    End Property
    ''' <summary>
    ''' Internal Value of SFIND_NOMS_TYPE (Radio-Button Selection)
    ''' </summary>
    ''' <remarks></remarks>
    Protected _sFIND_NOMS_TYPE As String
    Public Property sFIND_NOMS_TYPE() As String
        Get
            Return _sFIND_NOMS_TYPE
        End Get
        Set(ByVal Value As String)
            _sFIND_NOMS_TYPE = Value
        End Set
    End Property


    ''' <summary>
    ''' Internal Value of BF_MATH_TYPE (Radio-Button Selection)
    ''' </summary>
    ''' <remarks></remarks>
    Protected _BF_MATH_TYPE As String
    ''' <summary>
    ''' Held as text, like most settings here; it is Nothing until assigned, and its flag
    ''' IsBF_MATH_TYPEFeature is kept separately.
    ''' </summary>
    Public Property BF_MATH_TYPE As String
        Set(value As String)
            _BF_MATH_TYPE = value
        End Set
        Get
            Return _BF_MATH_TYPE
        End Get
    End Property


    ''' <summary>
    ''' Measurement values like this one are Strings, not numbers, so nothing is parsed or
    ''' range-checked on assignment. Empty or non-numeric text is stored exactly as given.
    ''' </summary>
    Private _F_THICKNESS As String
    Public Overridable Property F_THICKNESS As String
        Set(value As String)
            _F_THICKNESS = value
        End Set
        Get
            Return _F_THICKNESS
        End Get
    End Property

    ''' <summary>
    ''' THICKNESS_TYPE and MOVE_TYPE below follow the same pattern as FIND_NOMS_TYPE: an Integer and
    ''' a String field that the class never converts between.
    ''' </summary>
    Private _iTHICKNESS_TYPE As Integer
    Public Overridable Property iTHICKNESS_TYPE As Integer
        Set(value As Integer)
            _iTHICKNESS_TYPE = value
        End Set
        Get
            Return _iTHICKNESS_TYPE
        End Get
    End Property

    Private _sTHICKNESS_TYPE As String
    Public Overridable Property sTHICKNESS_TYPE As String
        Set(value As String)
            _sTHICKNESS_TYPE = value
        End Set
        Get
            Return _sTHICKNESS_TYPE
        End Get
    End Property

    Private _F_DEPTH As String
    Public Overridable Property F_DEPTH As String
        Set(value As String)
            _F_DEPTH = value
        End Set
        Get
            Return _F_DEPTH
        End Get
    End Property

    Private _F_AUTOMOVE As String
    Public Overridable Property F_AUTOMOVE As String
        Set(value As String)
            _F_AUTOMOVE = value
        End Set
        Get
            Return _F_AUTOMOVE
        End Get
    End Property

    Private _F_SPACER As String
    Public Overridable Property F_SPACER As String
        Set(value As String)
            _F_SPACER = value
        End Set
        Get
            Return _F_SPACER
        End Get
    End Property

    Private _F_INDENT As String
    Public Overridable Property F_INDENT As String
        Set(value As String)
            _F_INDENT = value
        End Set
        Get
            Return _F_INDENT
        End Get
    End Property

    Private _iMOVE_TYPE As Integer
    Public Overridable Property iMOVE_TYPE As Integer
        Set(value As Integer)
            _iMOVE_TYPE = value
        End Set
        Get
            Return _iMOVE_TYPE
        End Get
    End Property

    Private _sMOVE_TYPE As String
    Public Overridable Property sMOVE_TYPE As String
        Set(value As String)
            _sMOVE_TYPE = value
        End Set
        Get
            Return _sMOVE_TYPE
        End Get
    End Property

    Private _PERM_HITS As String
    Public Overridable Property PERM_HITS As String
        Set(value As String)
            _PERM_HITS = value
        End Set
        Get
            Return _PERM_HITS
        End Get
    End Property

    ''' <summary>
    ''' USEPIN_TYPE has only a Boolean form, while SNAP_TYPE below has both an Integer and a Boolean
    ''' form. As elsewhere, the two SNAP_TYPE fields are independent.
    ''' </summary>
    Private _bUSEPIN_TYPE As Boolean
    Public Overridable Property bUSEPIN_TYPE As Boolean
        Set(value As Boolean)
            _bUSEPIN_TYPE = value
        End Set
        Get
            Return _bUSEPIN_TYPE
        End Get
    End Property

    Private _iSNAP_TYPE As Integer
    Public Overridable Property iSNAP_TYPE As Integer
        Set(value As Integer)
            _iSNAP_TYPE = value
        End Set
        Get
            Return _iSNAP_TYPE
        End Get
    End Property

    Private _bSNAP_TYPE As Boolean
    Public Overridable Property bSNAP_TYPE As Boolean
        Set(value As Boolean)
            _bSNAP_TYPE = value
        End Set
        Get
            Return _bSNAP_TYPE
        End Get
    End Property

    ''' <summary>
    ''' DISPLAY_ADVANCED_PARAMETERS and DISPLAY_PROBE_PARAMETERS each keep an Integer and a Boolean
    ''' copy, and no conversion runs between them.
    ''' </summary>
    Private _iDISPLAY_ADVANCED_PARAMETERS As Integer
    Public Overridable Property iDISPLAY_ADVANCED_PARAMETERS As Integer
        Set(value As Integer)
            _iDISPLAY_ADVANCED_PARAMETERS = value
        End Set
        Get
            Return _iDISPLAY_ADVANCED_PARAMETERS
        End Get
    End Property

    Private _bDISPLAY_ADVANCED_PARAMETERS As Boolean
    Public Overridable Property bDISPLAY_ADVANCED_PARAMETERS As Boolean
        Set(value As Boolean)
            _bDISPLAY_ADVANCED_PARAMETERS = value
        End Set
        Get
            Return _bDISPLAY_ADVANCED_PARAMETERS
        End Get
    End Property

    Private _iDISPLAY_PROBE_PARAMETERS As Integer
    Public Overridable Property iDISPLAY_PROBE_PARAMETERS As Integer
        Set(value As Integer)
            _iDISPLAY_PROBE_PARAMETERS = value
        End Set
        Get
            Return _iDISPLAY_PROBE_PARAMETERS
        End Get
    End Property

    Private _bDISPLAY_PROBE_PARAMETERS As Boolean
    Public Overridable Property bDISPLAY_PROBE_PARAMETERS As Boolean
        Set(value As Boolean)
            _bDISPLAY_PROBE_PARAMETERS = value
        End Set
        Get
            Return _bDISPLAY_PROBE_PARAMETERS
        End Get
    End Property

    Private _HORIZONTAL_CLIPPING As String
    Public Overridable Property HORIZONTAL_CLIPPING As String
        Set(value As String)
            _HORIZONTAL_CLIPPING = value
        End Set
        Get
            Return _HORIZONTAL_CLIPPING
        End Get
    End Property

    Private _VERTICAL_CLIPPING As String
    Public Overridable Property VERTICAL_CLIPPING As String
        Set(value As String)
            _VERTICAL_CLIPPING = value
        End Set
        Get
            Return _VERTICAL_CLIPPING
        End Get
    End Property

    Private _OUTER_SPACER As String
    Public Overridable Property OUTER_SPACER As String
        Set(value As String)
            _OUTER_SPACER = value
        End Set
        Get
            Return _OUTER_SPACER
        End Get
    End Property

    Private _INNER_SPACER As String
    Public Overridable Property INNER_SPACER As String
        Set(value As String)
            _INNER_SPACER = value
        End Set
        Get
            Return _INNER_SPACER
        End Get
    End Property

    ''' <summary>
    ''' RADIUS_TYPE is itself a Boolean, separate from the flag IsRADIUS_TYPEFeature, so the two
    ''' hold different facts and are set separately.
    ''' </summary>
    Private _RADIUS_TYPE As Boolean
    Public Overridable Property RADIUS_TYPE As Boolean
        Set(value As Boolean)
            _RADIUS_TYPE = value
        End Set
        Get
            Return _RADIUS_TYPE
        End Get
    End Property

    Private _THEO_DEPTH As String
    Public Overridable Property THEO_DEPTH As String
        Set(value As String)
            _THEO_DEPTH = value
        End Set
        Get
            Return _THEO_DEPTH
        End Get
    End Property

    ''' <summary>
    ''' Spelled THEO_LENGHT here and in HasOneValid_THEO_LENGHT of AutoFeatureColumns.
    ''' </summary>
    Private _THEO_LENGHT As String
    Public Overridable Property THEO_LENGHT As String
        Set(value As String)
            _THEO_LENGHT = value
        End Set
        Get
            Return _THEO_LENGHT
        End Get
    End Property

    Private _REF_ID As String
    Public Overridable Property REF_ID As String
        Set(value As String)
            _REF_ID = value
        End Set
        Get
            Return _REF_ID
        End Get
    End Property

    ''' <summary>
    ''' The laser settings from here to PTDENSITY_TOGGLE have no Is...Feature flag of their own.
    ''' AutoFeatureColumns has a HasOneValid field for each of them.
    ''' </summary>
    Private _LASER_FREQUENCY As String
    Public Overridable Property LASER_FREQUENCY As String
        Set(value As String)
            _LASER_FREQUENCY = value
        End Set
        Get
            Return _LASER_FREQUENCY
        End Get
    End Property

    Private _LASER_STRIPE_OVERLAP As String
    Public Overridable Property LASER_STRIPE_OVERLAP As String
        Set(value As String)
            _LASER_STRIPE_OVERLAP = value
        End Set
        Get
            Return _LASER_STRIPE_OVERLAP
        End Get
    End Property

    Private _LASER_STRIPE_OVERSCAN As String
    Public Overridable Property LASER_STRIPE_OVERSCAN As String
        Set(value As String)
            _LASER_STRIPE_OVERSCAN = value
        End Set
        Get
            Return _LASER_STRIPE_OVERSCAN
        End Get
    End Property

    Private _LASER_EXPOSURE As String
    Public Overridable Property LASER_EXPOSURE As String
        Set(value As String)
            _LASER_EXPOSURE = value
        End Set
        Get
            Return _LASER_EXPOSURE
        End Get
    End Property

    ''' <summary>
    ''' The filter and pixel toggles each have an Integer and a String form, declared in opposite
    ''' order for the two pairs. As elsewhere, they are not kept in step.
    ''' </summary>
    Private _iLASER_FILTER_TOGGLE As Integer
    Public Overridable Property iLASER_FILTER_TOGGLE As Integer
        Set(value As Integer)
            _iLASER_FILTER_TOGGLE = value
        End Set
        Get
            Return _iLASER_FILTER_TOGGLE
        End Get
    End Property

    Private _sLASER_FILTER_TOGGLE As String
    Public Overridable Property sLASER_FILTER_TOGGLE As String
        Set(value As String)
            _sLASER_FILTER_TOGGLE = value
        End Set
        Get
            Return _sLASER_FILTER_TOGGLE
        End Get
    End Property

    Private _sLASER_PIXEL_TOGGLE As String
    Public Overridable Property sLASER_PIXEL_TOGGLE As String
        Set(value As String)
            _sLASER_PIXEL_TOGGLE = value
        End Set
        Get
            Return _sLASER_PIXEL_TOGGLE
        End Get
    End Property

    Private _iLASER_PIXEL_TOGGLE As Integer
    Public Overridable Property iLASER_PIXEL_TOGGLE As Integer
        Set(value As Integer)
            _iLASER_PIXEL_TOGGLE = value
        End Set
        Get
            Return _iLASER_PIXEL_TOGGLE
        End Get
    End Property

    Private _SUMMARY_MIN As String
    Public Overridable Property SUMMARY_MIN As String
        Set(value As String)
            _SUMMARY_MIN = value
        End Set
        Get
            Return _SUMMARY_MIN
        End Get
    End Property

    Private _SUMMARY_MAX As String
    Public Overridable Property SUMMARY_MAX As String
        Set(value As String)
            _SUMMARY_MAX = value
        End Set
        Get
            Return _SUMMARY_MAX
        End Get
    End Property

    ''' <summary>
    ''' The four clip distances are separate strings, with no check that they describe a consistent
    ''' window.
    ''' </summary>
    Private _LASER_CLIP_UP_DIST As String
    Public Overridable Property LASER_CLIP_UP_DIST As String
        Set(value As String)
            _LASER_CLIP_UP_DIST = value
        End Set
        Get
            Return _LASER_CLIP_UP_DIST
        End Get
    End Property

    Private _LASER_CLIP_LOW_DIST As String
    Public Overridable Property LASER_CLIP_LOW_DIST As String
        Set(value As String)
            _LASER_CLIP_LOW_DIST = value
        End Set
        Get
            Return _LASER_CLIP_LOW_DIST
        End Get
    End Property

    Private _LASER_CLIP_LEFT_DIST As String
    Public Overridable Property LASER_CLIP_LEFT_DIST As String
        Set(value As String)
            _LASER_CLIP_LEFT_DIST = value
        End Set
        Get
            Return _LASER_CLIP_LEFT_DIST
        End Get
    End Property

    Private _LASER_CLIP_RIGHT_DIST As String
    Public Overridable Property LASER_CLIP_RIGHT_DIST As String
        Set(value As String)
            _LASER_CLIP_RIGHT_DIST = value
        End Set
        Get
            Return _LASER_CLIP_RIGHT_DIST
        End Get
    End Property

    Private _PTDENSITY_TOGGLE As String
    Public Overridable Property PTDENSITY_TOGGLE As String
        Set(value As String)
            _PTDENSITY_TOGGLE = value
        End Set
        Get
            Return _PTDENSITY_TOGGLE
        End Get
    End Property


    ''' <summary>
    ''' Property SENSITIVITY_MODE (LASER)
    ''' </summary>
    ''' <remarks></remarks>
    Protected _SENSITIVITY_MODE As String
    ''' <summary>
    ''' The properties from here to the end of the class are not Overridable, so derived classes
    ''' inherit them unchanged.
    ''' </summary>
    Public Property SENSITIVITY_MODE() As String
        Get
            Return _SENSITIVITY_MODE
        End Get
        Set(ByVal Value As String)
            _SENSITIVITY_MODE = Value
        End Set
    End Property
    ''' <summary>
    ''' Property SCAN_MODE (LASER)
    ''' </summary>
    ''' <remarks></remarks>
    Protected _SCAN_MODE As String
    Public Property SCAN_MODE() As String
        Get
            Return _SCAN_MODE
        End Get
        Set(ByVal Value As String)
            _SCAN_MODE = Value
        End Set
    End Property
    ''' <summary>
    ''' Property REDUCTION_FILTER (LASER)
    ''' </summary>
    ''' <remarks></remarks>
    Protected _REDUCTION_FILTER As Boolean
    ''' <summary>
    ''' Stored separately from REDUCTION_FILTER_PERCENTAGE, so the percentage keeps its text even
    ''' while this switch is False.
    ''' </summary>
    Public Property REDUCTION_FILTER() As Boolean
        Get
            Return _REDUCTION_FILTER
        End Get
        Set(ByVal Value As Boolean)
            _REDUCTION_FILTER = Value
        End Set
    End Property

    ''' <summary>
    ''' Property REDUCTION_FILTER_PERCENTAGE (LASER)
    ''' </summary>
    ''' <remarks></remarks>
    Protected _REDUCTION_FILTER_PERCENTAGE As String
    Public Property REDUCTION_FILTER_PERCENTAGE() As String
        Get
            Return _REDUCTION_FILTER_PERCENTAGE
        End Get
        Set(ByVal Value As String)
            _REDUCTION_FILTER_PERCENTAGE = Value
        End Set
    End Property

    Protected _FILTER_LINES_TOGGLE As String
    Public Property FILTER_LINES_TOGGLE() As String
        Get
            Return _FILTER_LINES_TOGGLE
        End Get
        Set(ByVal Value As String)
            _FILTER_LINES_TOGGLE = Value
        End Set
    End Property


End Class

''' <summary>
''' Public Boolean fields, one per oAutoFeature value named after the HasOneValid_ prefix. Each
''' starts False and nothing in this class sets one, so a fresh instance reports False for every
''' column until other code raises them.
''' </summary>
<Serializable> _
Public Class AutoFeatureColumns
    ''' <summary>
    ''' F_INDENT, F_SPACER and F_DEPTH are each tracked twice, once for contact and once for laser,
    ''' so the same value can be flagged for one kind and not the other.
    ''' </summary>
    Public HasOneValid_F_INDENT_Contact As Boolean = False
    Public HasOneValid_F_INDENT_Laser As Boolean = False
    Public HasOneValid_F_SPACER_Contact As Boolean = False
    Public HasOneValid_F_SPACER_Laser As Boolean = False
    Public HasOneValid_F_DEPTH_Contact As Boolean = False
    Public HasOneValid_F_DEPTH_Laser As Boolean = False

    ''' <summary>
    ''' From here on, each value has one flag with no contact/laser split.
    ''' </summary>
    Public HasOneValid_PERM_HITS As Boolean = False
    Public HasOneValid_LASER_FREQUENCY As Boolean = False
    Public HasOneValid_LASER_STRIPE_OVERLAP As Boolean = False
    Public HasOneValid_LASER_STRIPE_OVERSCAN As Boolean = False
    Public HasOneValid_LASER_EXPOSURE As Boolean = False
    Public HasOneValid_LASER_FILTER_TOGGLE As Boolean = False
    Public HasOneValid_LASER_PIXEL_TOGGLE As Boolean = False
    Public HasOneValid_SUMMARY_MIN As Boolean = False
    Public HasOneValid_SUMMARY_MAX As Boolean = False
    Public HasOneValid_LASER_CLIP_UP_DIST As Boolean = False
    Public HasOneValid_LASER_CLIP_LOW_DIST As Boolean = False
    Public HasOneValid_LASER_CLIP_LEFT_DIST As Boolean = False
    Public HasOneValid_LASER_CLIP_RIGHT_DIST As Boolean = False
    Public HasOneValid_PTDENSITY_TOGGLE As Boolean = False

    Public HasOneValid_HORIZONTAL_CLIPPING As Boolean = False
    Public HasOneValid_VERTICAL_CLIPPING As Boolean = False
    Public HasOneValid_RADIUS_TYPE As Boolean = False
    Public HasOneValid_OUTER_SPACER As Boolean = False
    Public HasOneValid_INNER_SPACER As Boolean = False
    Public HasOneValid_THEO_LENGHT As Boolean = False
    Public HasOneValid_THEO_DEPTH As Boolean = False
    Public HasOneValid_BF_MATH_TYPE As Boolean = False

    ''' <summary>
    ''' These five pair with the last five properties of oAutoFeature, which are not Overridable.
    ''' </summary>
    Public HasOneValid_SENSITIVITY_MODE As Boolean = False
    Public HasOneValid_SCAN_MODE As Boolean = False
    Public HasOneValid_REDUCTION_FILTER As Boolean = False
    Public HasOneValid_REDUCTION_FILTER_PERCENTAGE As Boolean = False
    Public HasOneValid_FILTER_LINES_TOGGLE As Boolean = False
End Class


''' <summary>
''' Collection of all auto-feature objects (ID, Name, feature-/camera-specific data)
''' </summary>
''' <remarks></remarks>
<Serializable()> _
Public Class oAutoFeatures
    Inherits System.Collections.Generic.List(Of oAutoFeature)

    ''' <summary>
    ''' Starts empty.
    ''' </summary>
    Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Copies the element references of collection into a new list in enumeration order. The
    ''' oAutoFeature objects themselves stay shared with the source, unlike the copy DeepClone
    ''' makes. Passing Nothing throws ArgumentNullException.
    ''' </summary>
    Sub New(ByVal collection As System.Collections.Generic.ICollection(Of oAutoFeature))
        MyBase.New(collection)
    End Sub

End Class

''' <summary>
''' List of column layouts that round-trips through an XML file. XmlSerializer writes each
''' oOneColumn as its public read/write properties Name, DisplayIndex and Visible.
''' </summary>
<Serializable()> _
Public Class oDGVSettings
    Inherits System.Collections.Generic.List(Of oOneColumn)
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Writes the whole list to the file at Dateiname, replacing any existing file at that path.
    ''' </summary>
    Public Sub XMLSerialize(ByVal Dateiname As String)
        Dim SerialO As New System.Xml.Serialization.XmlSerializer(GetType(oDGVSettings))
        Dim sw As New System.IO.StreamWriter(Dateiname)
        SerialO.Serialize(sw, Me)
        ' Flush and Close push the buffered text to disk; without them the file could be left
        ' empty or cut short.
        sw.Flush()
        sw.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds a list from a file written by XMLSerialize. A missing file raises
    ''' FileNotFoundException, and XML that does not match oDGVSettings raises
    ''' InvalidOperationException.
    ''' </summary>
    Public Shared Function XmlDeserialize(ByVal Dateiname As String) As oDGVSettings
        Dim Deserializer As New System.Xml.Serialization.XmlSerializer(GetType(oDGVSettings))
        ' The Using block closes the reader even when Deserialize throws, so the file is not left
        ' locked.
        Using TextReader As New System.IO.StreamReader(Dateiname)
            Dim Einstellungen As oDGVSettings
            Einstellungen = CType(Deserializer.Deserialize(TextReader), oDGVSettings)
            Return Einstellungen
        End Using
    End Function

    ''' <summary>
    ''' Applies a fixed default layout to FrmMain's dimension grid, ignoring any stored
    ''' oDGVSettings. Every column named here must exist in the grid. Display indexes are assigned
    ''' in ascending order from 0 to 13. Setting one column's DisplayIndex shifts the others, so
    ''' placing columns from the left keeps each earlier placement in its slot.
    ''' </summary>
    Public Shared Sub ResetDimensionDGV()
        With FrmMain.dgvDimensions
            .Columns("DimensionNumberInPP").DisplayIndex = 0
            .Columns("DimensionBitmapImage").DisplayIndex = 1
            .Columns("DimensionTypeID").DisplayIndex = 2
            .Columns("AxisLetter").DisplayIndex = 3
            .Columns("DimensionName").DisplayIndex = 4

            ' This column still gets slot 5 even though it is hidden further down. As a result,
            ' WasModified appears directly after DimensionName on screen.
            .Columns("FeatureIDForMultiAxisDimensions").DisplayIndex = 5

            .Columns("WasModified").DisplayIndex = 6
            .Columns("Nominal").DisplayIndex = 7
            .Columns("UpperTol").DisplayIndex = 8
            .Columns("LowerTol").DisplayIndex = 9
            .Columns("WasKFieldModified").DisplayIndex = 10
            .Columns("KField2005").DisplayIndex = 11
            .Columns("KField2006").DisplayIndex = 12
            .Columns("KField2434").DisplayIndex = 13

            ' Visibility is set after the order, so hiding a column does not disturb the indexes
            ' just assigned.
            .Columns("DimensionNumberInPP").Visible = True
            .Columns("DimensionBitmapImage").Visible = True
            .Columns("DimensionTypeID").Visible = True
            .Columns("AxisLetter").Visible = True
            .Columns("DimensionName").Visible = True


            ' The only column hidden by the reset; the other thirteen are made visible.
            .Columns("FeatureIDForMultiAxisDimensions").Visible = False

            .Columns("WasModified").Visible = True
            .Columns("Nominal").Visible = True
            .Columns("UpperTol").Visible = True
            .Columns("LowerTol").Visible = True
            .Columns("WasKFieldModified").Visible = True
            .Columns("KField2005").Visible = True
            .Columns("KField2006").Visible = True
            .Columns("KField2434").Visible = True
        End With
    End Sub

End Class

''' <summary>
''' One saved column layout. XmlSerializer fills it through its implicit parameterless constructor
''' and its public properties.
''' </summary>
Public Class oOneColumn
    Private _Name As String
    Public Property Name() As String
        Set(ByVal Value As String)
            _Name = Value
        End Set
        Get
            Return _Name
        End Get
    End Property
    ''' <summary>
    ''' Holds a display position; it is stored as given, with no check against the number of
    ''' columns.
    ''' </summary>
    Private _DisplayIndex As Integer
    Public Property DisplayIndex() As Integer
        Set(ByVal Value As Integer)
            _DisplayIndex = Value
        End Set
        Get
            Return _DisplayIndex
        End Get
    End Property
    ''' <summary>
    ''' Defaults to False, so an entry read from XML that has no Visible element describes a hidden
    ''' column.
    ''' </summary>
    Private _Visible As Boolean
    Public Property Visible() As Boolean
        Set(ByVal Value As Boolean)
            _Visible = Value
        End Set
        Get
            Return _Visible
        End Get
    End Property
End Class

End Namespace
