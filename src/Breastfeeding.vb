' Carries one participant's feeding record as a serializable WICBusinessObject, made up of a
' Part_ID link, yes-no flags, codes and week counts. Every property is a DataMember, so
' DataContractSerializer writes all of them under their property names.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class Breastfeeding
    Inherits WICBusinessObject

    <DataMember()> Public Overridable Property ID() As System.Guid
    <DataMember()> Public Overridable Property Part_ID() As System.Guid
    <DataMember()> Public Overridable Property RecordedDt() As System.DateTimeOffset
    ''' <summary>
    ''' FromBF and BreastMilkOtherIn are Nullable(Of Boolean), so each has three states: True,
    ''' False, and Nothing when unset.
    ''' </summary>
    <DataMember()> Public Overridable Property FromBF() As System.Nullable(Of Boolean)
    <DataMember()> Public Overridable Property BreastMilkOtherCd() As String
    <DataMember()> Public Overridable Property BreastMilkOtherIn() As System.Nullable(Of Boolean)
    <DataMember()> Public Overridable Property FormulaAmountCd() As String
    ''' <summary>
    ''' The WeekNr members are Nullable(Of Short), which allows -32768 through 32767 or Nothing.
    ''' Nothing in this class checks that they are positive or ordered against one another.
    ''' </summary>
    <DataMember()> Public Overridable Property OtherIntroducedWeekNr() As System.Nullable(Of Short)
    <DataMember()> Public Overridable Property OtherFoodIntroducedWeekNr() As System.Nullable(Of Short)
    <DataMember()> Public Overridable Property OtherIntroducedRegWeekNr() As System.Nullable(Of Short)
    <DataMember()> Public Overridable Property FormulaIntroducedWeekNr() As System.Nullable(Of Short)
    <DataMember()> Public Overridable Property FormulaIntroducedRegWeekNr() As System.Nullable(Of Short)
    <DataMember()> Public Overridable Property BFTermRsnCd() As String
    <DataMember()> Public Overridable Property BFActionCd() As String
    <DataMember()> Public Overridable Property InsertStfpID() As System.Guid
    <DataMember()> Public Overridable Property InsertDt() As System.DateTime
    <DataMember()> Public Overridable Property ModifyStfpID() As System.Guid
    <DataMember()> Public Overridable Property ModifyDt() As System.DateTime
    ''' <summary>
    ''' BFTermWeekNr is declared after the Insert and Modify fields. DataContractSerializer sorts
    ''' members that have no Order value alphabetically, though, so its place in the file does not
    ''' change the serialized order.
    ''' </summary>
    <DataMember()> Public Overridable Property BFTermWeekNr() As System.Nullable(Of Short)

End Class
