' Stand-in for the clinic server behind the program's services, which can't be had here: the ZIP
' code table, the code tables, the system parameters, the error message texts and the family
' store, each read from its data file in data/. Saving stores the family in memory; reloading
' reads back what was last stored.
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports Microsoft.Practices.EnterpriseLibrary.Validation
Imports TALMEBEX.ClinicServicesDataModule.Interface.BusinessEntities
Imports TALMEBEX.ClinicServicesDataModule.Interface.Services
Imports TALMEBEX.CodeController.Interface.BusinessEntities
Imports TALMEBEX.CodeController.Interface.Services
Imports TALMEBEX.ErrorMessageController.Interface.BusinessEntities
Imports TALMEBEX.ErrorMessageController.Interface.Services
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.Infrastructure.Interface.Services
Imports TALMEBEX.SystemParameterController.Interface.BusinessEntities
Imports TALMEBEX.SystemParameterController.Interface.Services
Imports TALMEBEX.ZipCodeLookUpController.Interface.BusinessEntities
Imports TALMEBEX.ZipCodeLookUpController.Interface.Services

Namespace Global.TALMEBEX.Stubs

    ''' <summary>
    ''' Reads a table file: one row a line, columns split by "|", blank and "#" lines skipped.
    ''' </summary>
    Friend Module ServerData
        Public Function Rows(ByVal dataFolder As String, ByVal fileName As String) As List(Of String())
            Return File.ReadAllLines(Path.Combine(dataFolder, fileName)) _
                .Where(Function(line) line.Trim.Length > 0 AndAlso Not line.StartsWith("#")) _
                .Select(Function(line) line.Split("|"c)).ToList()
        End Function
    End Module

    Public Class ZipCodeService
        Implements IZipCodeService

        ' zip | city | county | state abbreviation | state name
        Private ReadOnly _rows As List(Of String())

        Public Sub New(ByVal dataFolder As String)
            _rows = Rows(dataFolder, "zipcodes.txt")
        End Sub

        Public Function GetZipCodeLookUp(ByVal zipCode As Integer) As cZipCodeLookUp Implements IZipCodeService.GetZipCodeLookUp
            Dim lookUp As New cZipCodeLookUp
            Dim matches As List(Of String()) = _rows.FindAll(Function(row) CInt(row(0)) = zipCode)
            For Each city As String In matches.Select(Function(row) row(1)).Distinct()
                lookUp.cCityList.Add(New cCity With {.CityName = city})
            Next
            For Each county As String In matches.Select(Function(row) row(2)).Distinct()
                lookUp.cCountyList.Add(New cCounty With {.CountyName = county})
            Next
            For Each state As String() In OneRowAState(matches)
                lookUp.cStateList.Add(New cState With {.StateAbbreviation = state(3), .StateName = state(4)})
            Next
            Return lookUp
        End Function

        Public Function GetAllStates() As ClientList(Of cStateReadOnly) Implements IZipCodeService.GetAllStates
            Dim states As New ClientList(Of cStateReadOnly)
            For Each state As String() In OneRowAState(_rows)
                states.Add(New cStateReadOnly With {.StateAbbreviation = state(3), .Name = state(4)})
            Next
            Return states
        End Function

        Private Shared Function OneRowAState(ByVal rows As List(Of String())) As IEnumerable(Of String())
            Return rows.GroupBy(Function(row) row(3)).Select(Function(state) state.First())
        End Function
    End Class

    Public Class CodeService
        Implements ICodeService

        ' owner | code | description | status (A active, I inactive)
        Private ReadOnly _rows As List(Of String())

        Public Sub New(ByVal dataFolder As String)
            _rows = Rows(dataFolder, "codes.txt")
        End Sub

        Public Function GetCodeList(ByVal ownerId As Integer, ByVal includeInactive As Boolean) As cCodeOwner Implements ICodeService.GetCodeList
            Dim owner As New cCodeOwner
            For Each row As String() In _rows
                If CInt(row(0)) = ownerId AndAlso (includeInactive OrElse row(3) = "A") Then
                    owner.cCodeList.Add(New cCode With {.AssignedCd = row(1), .LongDc = row(2), .Status = row(3)})
                End If
            Next
            Return owner
        End Function
    End Class

    Public Class SystemParameterService
        Implements ISystemParameterService

        ' key | value
        Private ReadOnly _rows As List(Of String())

        Public Sub New(ByVal dataFolder As String)
            _rows = Rows(dataFolder, "systemparameters.txt")
        End Sub

        Public Function GetSystemParameter(ByVal key As String) As cSystemParameter Implements ISystemParameterService.GetSystemParameter
            Dim row As String() = _rows.Find(Function(r) r(0) = key)
            Return If(row Is Nothing, Nothing, New cSystemParameter With {.CharacterValue = row(1)})
        End Function
    End Class

    Public Class ErrorMessageService
        Implements IErrorMessageService

        ' code | text, where {0} stands for the fields at fault
        Private ReadOnly _rows As List(Of String())

        Public Sub New(ByVal dataFolder As String)
            _rows = Rows(dataFolder, "errormessages.txt")
        End Sub

        Public Function GetErrorMessage(ByVal errorCode As Integer) As cErrorMessage Implements IErrorMessageService.GetErrorMessage
            Dim row As String() = _rows.Find(Function(r) CInt(r(0)) = errorCode)
            Return New cErrorMessage With {.PublicErrorDc = If(row Is Nothing, "Error " & errorCode & ": {0}", row(1))}
        End Function
    End Class

    ''' <summary>
    ''' Translation between the program's entities and the server's is not needed when both
    ''' are the same classes.
    ''' </summary>
    Public Class EntityTranslatorService
        Implements IEntityTranslatorService
    End Class

    ''' <summary>
    ''' The family store. family.txt holds one "[cBenefitFamily]" section and a section for each
    ''' address, residency record and signature image, with a "property=value" line each.
    ''' </summary>
    Public Class ClinicServicesDataModuleService
        Implements IClinicServicesDataModuleService

        Private _stored As String
        Private _family As cBenefitFamily

        Public Sub New(ByVal dataFolder As String)
            _stored = File.ReadAllText(Path.Combine(dataFolder, "family.txt"))
            _family = Load(_stored)
        End Sub

        Public ReadOnly Property BenefitFamily() As cBenefitFamily Implements IClinicServicesDataModuleService.BenefitFamily
            Get
                Return _family
            End Get
        End Property

        ''' <summary>
        ''' Refuses a family whose addresses or residency records break their rules. Stored
        ''' records count as saved: not new, not changed, and the deleted lists are emptied.
        ''' </summary>
        Public Function SaveBenefitFamily() As Boolean Implements IClinicServicesDataModuleService.SaveBenefitFamily
            Dim records As List(Of cEntityBase) = AllRecords(_family)
            If records.Any(Function(record) Not Validation.Validate(record).IsValid) Then
                Return False
            End If
            For Each residency As cResidency In _family.cResidencyList
                If residency.isNew OrElse residency.isChanged Then
                    residency.ModifiedDt = DateTimeOffset.Now
                    residency.ModifiedUserName = Environment.UserName
                End If
            Next
            MarkSaved(records)
            _family.cFamilyAddressDeletedList.Clear()
            _family.cResidencyDeletedList.Clear()
            _stored = Store(records)
            Return True
        End Function

        Public Sub RefreshBenefitFamily() Implements IClinicServicesDataModuleService.RefreshBenefitFamily
            _family = Load(_stored)
        End Sub

        ''' <summary>
        ''' The family first, then its addresses, residency records and signature images.
        ''' </summary>
        Private Shared Function AllRecords(ByVal family As cBenefitFamily) As List(Of cEntityBase)
            Dim records As New List(Of cEntityBase) From {family}
            records.AddRange(family.cFamilyAddressList)
            records.AddRange(family.cResidencyList)
            records.AddRange(family.cSignatureImageList)
            Return records
        End Function

        Private Shared Sub MarkSaved(ByVal records As List(Of cEntityBase))
            For Each record As cEntityBase In records
                record.isNew = False
                record.isChanged = False
            Next
        End Sub

        Private Shared Function Store(ByVal records As List(Of cEntityBase)) As String
            Dim text As New StringBuilder
            For Each record As cEntityBase In records
                text.AppendLine("[" & record.GetType().Name & "]")
                For Each prop As PropertyDescriptor In TypeDescriptor.GetProperties(record)
                    Dim value As Object = prop.GetValue(record)
                    If Not prop.IsReadOnly AndAlso value IsNot Nothing AndAlso prop.Name <> "isNew" AndAlso prop.Name <> "isChanged" Then
                        text.AppendLine(prop.Name & "=" & FormatValue(value))
                    End If
                Next
            Next
            Return text.ToString()
        End Function

        Private Shared Function Load(ByVal text As String) As cBenefitFamily
            Dim family As cBenefitFamily = Nothing
            Dim record As cEntityBase = Nothing
            For Each line As String In text.Split(New String() {Environment.NewLine, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                If line.StartsWith("[") Then
                    Select Case line.Trim("["c, "]"c)
                        Case "cBenefitFamily"
                            family = New cBenefitFamily()
                            record = family
                        Case "cFamilyAddress"
                            record = New cFamilyAddress(False, family.ID, Nothing)
                            family.cFamilyAddressList.Add(CType(record, cFamilyAddress))
                        Case "cResidency"
                            record = New cResidency(False, family.ID)
                            family.cResidencyList.Add(CType(record, cResidency))
                        Case "cSignatureImage"
                            record = New cSignatureImage(family.ID)
                            family.cSignatureImageList.Add(CType(record, cSignatureImage))
                    End Select
                ElseIf line.Contains("=") Then
                    Dim separator As Integer = line.IndexOf("="c)
                    Dim prop As PropertyDescriptor = TypeDescriptor.GetProperties(record)(line.Substring(0, separator))
                    prop.SetValue(record, ParseValue(line.Substring(separator + 1).TrimEnd(), prop.PropertyType))
                End If
            Next
            MarkSaved(AllRecords(family))
            Return family
        End Function

        Private Shared Function FormatValue(ByVal value As Object) As String
            If TypeOf value Is DateTimeOffset Then
                Return CType(value, DateTimeOffset).ToString("o", CultureInfo.InvariantCulture)
            ElseIf TypeOf value Is Byte() Then
                Return Convert.ToBase64String(CType(value, Byte()))
            End If
            Return Convert.ToString(value, CultureInfo.InvariantCulture)
        End Function

        Private Shared Function ParseValue(ByVal text As String, ByVal valueType As Type) As Object
            Dim baseType As Type = If(Nullable.GetUnderlyingType(valueType), valueType)
            If baseType Is GetType(DateTimeOffset) Then
                Return DateTimeOffset.Parse(text, CultureInfo.InvariantCulture)
            ElseIf baseType Is GetType(Guid) Then
                Return New Guid(text)
            ElseIf baseType Is GetType(Byte()) Then
                Return Convert.FromBase64String(text)
            End If
            Return Convert.ChangeType(text, baseType, CultureInfo.InvariantCulture)
        End Function
    End Class

End Namespace
