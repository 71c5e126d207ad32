''' <summary>
''' Maps an XML weather response onto objects for System.Xml.Serialization.XmlSerializer. The root
''' element response holds data, and data holds repeated METAR elements, each read into a
''' responseDataMETAR whose public properties are matched to child elements by name. The serializer
''' ignores the private backing fields and binds only the public read/write properties, so renaming
''' a property changes which element it reads. Value-typed properties keep their defaults (0,
''' Date.MinValue) when their element is absent, so a zero cannot be told apart from a missing
''' reading. Nested sky_condition and quality_control_flags elements each get their own small class.
''' </summary>
<Global.System.SerializableAttribute(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
Public Class responseDataMETAR

    Private raw_textField As String

    Private station_idField As String

    ''' <summary>
    ''' The element text is parsed as an xsd:dateTime string, so other date layouts make
    ''' deserialization fail.
    ''' </summary>
    Private observation_timeField As Date

    Private latitudeField As Decimal

    Private longitudeField As Decimal

    Private temp_cField As Decimal

    Private dewpoint_cField As Decimal

    ''' <summary>
    ''' Short accepts -32768 through 32767. Non-numeric or out-of-range text makes the whole
    ''' response fail to deserialize rather than just this field.
    ''' </summary>
    Private wind_dir_degreesField As Short

    ''' <summary>
    ''' Byte holds only 0 through 255. A reading of 256 or -1 raises an overflow during
    ''' deserialization and aborts the whole response instead of being clipped.
    ''' </summary>
    Private wind_speed_ktField As Byte

    ''' <summary>
    ''' Same Byte range as wind_speed_kt. When no gust element is present this stays 0.
    ''' </summary>
    Private wind_gust_ktField As Byte

    Private visibility_statute_miField As Decimal

    Private altim_in_hgField As Decimal

    Private quality_control_flagsField As responseDataMETARQuality_control_flags

    ''' <summary>
    ''' This is a single object rather than an array, so it binds one sky_condition element per
    ''' METAR.
    ''' </summary>
    Private sky_conditionField As responseDataMETARSky_condition

    Private flight_categoryField As String

    Private metar_typeField As String

    Private elevation_mField As Decimal

    Public Property raw_text() As String
        Get
            Return Me.raw_textField
        End Get
        Set
            Me.raw_textField = value
        End Set
    End Property

    Public Property station_id() As String
        Get
            Return Me.station_idField
        End Get
        Set
            Me.station_idField = value
        End Set
    End Property

    Public Property observation_time() As Date
        Get
            Return Me.observation_timeField
        End Get
        Set
            Me.observation_timeField = value
        End Set
    End Property

    Public Property latitude() As Decimal
        Get
            Return Me.latitudeField
        End Get
        Set
            Me.latitudeField = value
        End Set
    End Property

    Public Property longitude() As Decimal
        Get
            Return Me.longitudeField
        End Get
        Set
            Me.longitudeField = value
        End Set
    End Property

    Public Property temp_c() As Decimal
        Get
            Return Me.temp_cField
        End Get
        Set
            Me.temp_cField = value
        End Set
    End Property

    Public Property dewpoint_c() As Decimal
        Get
            Return Me.dewpoint_cField
        End Get
        Set
            Me.dewpoint_cField = value
        End Set
    End Property

    Public Property wind_dir_degrees() As Short
        Get
            Return Me.wind_dir_degreesField
        End Get
        Set
            Me.wind_dir_degreesField = value
        End Set
    End Property

    Public Property wind_speed_kt() As Byte
        Get
            Return Me.wind_speed_ktField
        End Get
        Set
            Me.wind_speed_ktField = value
        End Set
    End Property

    Public Property wind_gust_kt() As Byte
        Get
            Return Me.wind_gust_ktField
        End Get
        Set
            Me.wind_gust_ktField = value
        End Set
    End Property

    Public Property visibility_statute_mi() As Decimal
        Get
            Return Me.visibility_statute_miField
        End Get
        Set
            Me.visibility_statute_miField = value
        End Set
    End Property

    Public Property altim_in_hg() As Decimal
        Get
            Return Me.altim_in_hgField
        End Get
        Set
            Me.altim_in_hgField = value
        End Set
    End Property

    Public Property quality_control_flags() As responseDataMETARQuality_control_flags
        Get
            Return Me.quality_control_flagsField
        End Get
        Set
            Me.quality_control_flagsField = value
        End Set
    End Property

    Public Property sky_condition() As responseDataMETARSky_condition
        Get
            Return Me.sky_conditionField
        End Get
        Set
            Me.sky_conditionField = value
        End Set
    End Property

    Public Property flight_category() As String
        Get
            Return Me.flight_categoryField
        End Get
        Set
            Me.flight_categoryField = value
        End Set
    End Property

    Public Property metar_type() As String
        Get
            Return Me.metar_typeField
        End Get
        Set
            Me.metar_typeField = value
        End Set
    End Property

    Public Property elevation_m() As Decimal
        Get
            Return Me.elevation_mField
        End Get
        Set
            Me.elevation_mField = value
        End Set
    End Property
End Class

<Global.System.SerializableAttribute(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
Public Class responseDataMETARSky_condition

    ''' <summary>
    ''' Bound to an XML attribute, not a child element, as in sky_condition sky_cover="…" on the
    ''' same tag.
    ''' </summary>
    <Global.System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property sky_cover As String

    ''' <summary>
    ''' An absent attribute leaves 0, and text that is not an integer fails deserialization.
    ''' </summary>
    <Global.System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property cloud_base_ft_agl As Integer
End Class

''' <summary>
''' Having no members, this class causes the serializer to skip everything inside
''' quality_control_flags as unknown content. The property is only non-Nothing when the element is
''' present.
''' </summary>
<Global.System.SerializableAttribute(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
Public Class responseDataMETARQuality_control_flags
End Class

''' <summary>
''' The class name gives the root element name response in the empty namespace, so a root element
''' with any other name or namespace is rejected.
''' </summary>
<Global.System.SerializableAttribute(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)>  _
Public Class response

    Public Property data As responseData
End Class

<Global.System.SerializableAttribute(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
Public Class responseData

    ''' <summary>
    ''' XmlElement on an array makes each item a METAR element placed directly under data, with no
    ''' wrapping element around the list.
    ''' </summary>
    <Global.System.Xml.Serialization.XmlElementAttribute("METAR")>
    Public Property METAR As responseDataMETAR()
End Class
