' Data-contract record for one certification termination, with optional reinstatement values. It
' holds plain auto-properties with no validation, so callers must set every related member
' themselves.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects
<DataContract()> Public Class CertificationTermination
    Inherits WICBusinessObject

#Region " BO Properties "

    <DataMember()> Public Overridable Property ID As Guid
    <DataMember()> Public Overridable Property Cert_ID As Guid
    <DataMember()> Public Overridable Property CertTermReasonCd As String
    ''' <summary>
    ''' The recorded date is held in three members of different types, and nothing here keeps them
    ''' in step. When unset, the non-nullable ones hold DateTimeOffset.MinValue and Date.MinValue.
    ''' </summary>
    <DataMember()> Public Overridable Property RecordedDt As DateTimeOffset
    <DataMember()> Public Overridable Property RecordedDtAsSaved As DateTimeOffset
    <DataMember()> Public Overridable Property RecordedDtDate As Date
    <DataMember()> Public Overridable Property EffectiveDt As DateTimeOffset
    <DataMember()> Public Overridable Property EffectiveDtAsSaved As DateTimeOffset
    <DataMember()> Public Overridable Property EffectiveDtDate As Date
    ''' <summary>
    ''' This member is nullable, unlike InsertStfpID and ModifyStfpID, which read as Guid.Empty when
    ''' never set.
    ''' </summary>
    <DataMember()> Public Overridable Property Stfp_ID As Guid?
    <DataMember()> Public Overridable Property ReinstateReasonCd As String
    ''' <summary>
    ''' Every reinstatement member is nullable, so a record can carry none of them, and Nothing
    ''' means unset rather than a default date.
    ''' </summary>
    <DataMember()> Public Overridable Property ReinstateDt As DateTimeOffset?
    <DataMember()> Public Overridable Property ReinstateDtAsSaved As DateTimeOffset?
    <DataMember()> Public Overridable Property ReinstateDtDate As Date?
    <DataMember()> Public Overridable Property ReinstateStfpID As Guid?
    <DataMember()> Public Overridable Property InsertStfpID As Guid
    <DataMember()> Public Overridable Property InsertDt As Date
    <DataMember()> Public Overridable Property ModifyStfpID As Guid
    <DataMember()> Public Overridable Property ModifyDt As Date

#End Region

#Region " Child Properties "


#End Region

End Class
