' Stand-in for the Office Web Components 11 data source control's interface (IDataSourceControl),
' its event interface (_DataSourceControlEvent) and the types in their signatures, as the ActiveX
' wrapper AxDataSourceControl (001_AxMicrosoftOfficeInteropOwc11) calls them. Declarations only:
' no control implements them here, so the wrapper's members throw before reaching them.
Namespace Microsoft.Office.Interop.Owc11

    ''' <summary>The members the wrapper reads, sets and calls on the control it hosts.</summary>
    Public Interface IDataSourceControl

        Property ConnectionString As String
        ReadOnly Property CurrentDirectory As String
        Property UseRemoteProvider As Boolean
        ReadOnly Property Connection As ADODB.Connection
        Property DataEntry As Boolean
        Property MaxRecords As Integer
        ReadOnly Property DefaultRecordset As ADODB.Recordset
        ReadOnly Property SchemaRowsources As SchemaRowsources
        ReadOnly Property SchemaRelationships As SchemaRelationships
        ReadOnly Property PageRowsources As PageRowsources
        ReadOnly Property RecordsetDefs As RecordsetDefs
        ReadOnly Property RootRecordsetDefs As RecordsetDefs
        ReadOnly Property PivotDefs As Object
        Property DefaultRecordsetName As String
        Property XMLData As String
        ReadOnly Property GroupLevels As GroupLevels
        ReadOnly Property Constants As Object
        ReadOnly Property ElementExtensions As ElementExtensions
        Property IsNew As Boolean
        Property RecordsetType As DscRecordsetTypeEnum
        ReadOnly Property AllPageFields As AllPageFields
        ReadOnly Property CurrentSection As Section
        ReadOnly Property AllGroupingDefs As AllGroupingDefs
        Property DisplayAlerts As Boolean
        ReadOnly Property DataPages As DataPages
        Property GridX As Integer
        Property GridY As Integer
        ReadOnly Property LoadError As Integer
        Property DefaultControlType As DefaultControlTypeEnum
        Property IsDirty As Boolean
        ReadOnly Property Busy As Boolean
        ReadOnly Property Version As String
        ReadOnly Property MajorVersion As Integer
        ReadOnly Property MinorVersion As String
        ReadOnly Property BuildNumber As String
        ReadOnly Property RevisionNumber As String
        Property IsDataModelDirty As Boolean
        Property OfflineType As DscOfflineTypeEnum
        Property OfflinePublication As String
        ReadOnly Property Offline As Boolean
        Property OfflineSource As String
        Property XMLLocation As DscXMLLocationEnum
        Property UseXMLData As Boolean
        Property XMLDataTarget As String
        Property ConnectionFile As String
        ReadOnly Property DefaultRecordsetDefName As String
        ReadOnly Property ConnectionStringFullPath As String
        ReadOnly Property SchemaDiagrams As SchemaDiagrams
        ReadOnly Property DBNSOwnerName As String

        Sub Refresh(refreshType As RefreshType)
        Sub FindRelatedGroupLevel(pGroupLevel As GroupLevel, fChild As Integer, <System.Runtime.InteropServices.Out> ByRef ppGrouplevel As GroupLevel)
        Sub DllNotification(notification As NotificationType)
        Sub SuspendUndo(suspend As Boolean)
        Sub UpdateFocus()
        Function IsValidDAPProvider(connectionString As String) As Boolean
        ''' <summary>The wrapper's three-argument overload calls this by reflection with the last two omitted.</summary>
        Function EuroConvert(number As Double, sourceCurrency As String, targetCurrency As String, Optional fullPrecision As Object = Nothing, Optional triangulationPrecision As Object = Nothing) As Double
        Function GetDAPProviders() As Array
        Sub SetSynchronizing(synchronizing As Boolean)
        Sub SetDisplayError(displayError As Boolean)
        Sub SuspendXMLReExecute(suspend As Boolean)
        Sub SetFirePropChange(firePropChange As Boolean)
        ''' <summary>The wrapper's one-argument overload calls this by reflection with valueIfNull omitted.</summary>
        Function Nz(value As Object, Optional valueIfNull As Object = Nothing) As Object
        Sub RefreshJetCache()
        Sub AutoRefreshOfflineSource()
        Sub IsDSPConnection(<System.Runtime.InteropServices.Out> ByRef pvfIsDsp As Boolean)
        Function UseDataFinder() As DataConnectionInfo
        Sub DeletePageFieldIfUnused(recordSource As String, pageField As String)
        Sub ResetRecordset(bstrRecordset As String)
        Sub GetExportableConnectString(exportType As ExportableConnectStringEnum, <System.Runtime.InteropServices.Out> ByRef connectString As String)
        Sub ExportXML(eEncoding As DscEncodingEnum)
        Sub SetRootRecordset(recordsetName As String, recordset As ADODB.Recordset)
        Sub GetOfflineDisplayInfo(<System.Runtime.InteropServices.Out> ByRef onlineServer As String, <System.Runtime.InteropServices.Out> ByRef onlineDatabase As String, <System.Runtime.InteropServices.Out> ByRef offlineServer As String, <System.Runtime.InteropServices.Out> ByRef offlineDatabase As String)
        Function GetContainingSection(element As Object) As Section
        Sub ScriptValidate(rowsources As Object, relationships As Object, fields As Object, recordsetDef As String, dl As DscDropLocationEnum, dt As DscDropTypeEnum, <System.Runtime.InteropServices.Out> ByRef dropRowsource As String, <System.Runtime.InteropServices.Out> ByRef rowsourcesOut As Object, <System.Runtime.InteropServices.Out> ByRef relationshipsOut As Object)
        Sub ValidateDrop(unknownDropGoo As Object, recordSetDefName As String, location As DscDropLocationEnum, type As DscDropTypeEnum, <System.Runtime.InteropServices.Out> ByRef dropRowsource As String, <System.Runtime.InteropServices.Out> ByRef rowsourcesOut As Object, <System.Runtime.InteropServices.Out> ByRef relationshipsOut As Object, <System.Runtime.InteropServices.Out> ByRef numberOfDrops As Integer)
        Function HyperlinkPart(hyperlink As Object, part As DscHyperlinkPartEnum) As String
        Sub SchemaRefresh()
        Sub UpdateElementID(oldID As String, newID As String)
        ''' <summary>The wrapper's parameterless overload calls this by reflection with dataMember omitted.</summary>
        Function get_ProviderType(Optional dataMember As Object = Nothing) As ProviderType
        Sub Reset()
        Function getDataMemberName(lIndex As Integer) As String
        Function getDataMemberCount() As Integer
        Sub GetSectionInfo(sectionElement As Object, <System.Runtime.InteropServices.Out> ByRef recordSource As String, <System.Runtime.InteropServices.Out> ByRef sectionType As SectTypeEnum, <System.Runtime.InteropServices.Out> ByRef groupLevel As GroupLevel)
        Sub DeleteRecordSourceIfUnused(recordSource As String)
        Function Execute(recordsetName As String, executeOption As ADODB.ExecuteOptionEnum, fetchType As DscFetchTypeEnum) As ADODB.Recordset
        Sub SetDataAssistant(dataAssistant As Object)
        Sub DesignAdvise(advise As Object, sinkName As String)
        Sub DesignUnAdvise(sinkName As String)
        Sub ProcessDrop(pUnknownDropGoo As Object, bstrRecordSetDefName As String, dl As DscDropLocationEnum, dt As DscDropTypeEnum, pageRowsource As String, schemaRelationship As String)
        Sub ScriptDrop(rowsources As Object, relationships As Object, fields As Object, bstrRecordSetDefName As String, dl As DscDropLocationEnum, dt As DscDropTypeEnum, pageRowsource As String, schemaRelationship As String)

    End Interface

    ''' <summary>
    ''' The control's events, one method each, as the wrapper's event sink receives them. The
    ''' wrapper forwards no event arguments, so the methods take none. Focus is the event the
    ''' wrapper renames FocusEvent.
    ''' </summary>
    Public Interface _DataSourceControlEvent
        ''' <summary>
        ''' In Office Web Components the control passes a DSCEventInfo object to each of these
        ''' events, as in the Current(oEventInfo) handlers of data access page script; these
        ''' declarations drop that argument.
        ''' </summary>
        Sub Current()
        Sub BeforeExpand()
        Sub BeforeCollapse()
        Sub BeforeFirstPage()
        Sub BeforePreviousPage()
        Sub BeforeNextPage()
        Sub BeforeLastPage()
        Sub DataError()
        Sub DataPageComplete()
        Sub BeforeInitialBind()
        Sub RecordsetSaveProgress()
        Sub AfterDelete()
        Sub AfterInsert()
        Sub AfterUpdate()
        Sub BeforeDelete()
        Sub BeforeInsert()
        Sub BeforeOverwrite()
        Sub BeforeUpdate()
        Sub Dirty()
        Sub RecordExit()
        Sub Undo()
        Sub Focus()
    End Interface

    ' Enums of the interface's signatures. The wrapper names no member and passes values as
    ' numbers; an Enum needs one member, so each has a placeholder: WrapperDefault is the value a
    ' shorter wrapper overload sends, Zero is the type's default value.

    Public Enum DscRecordsetTypeEnum
        Zero = 0
    End Enum

    Public Enum DefaultControlTypeEnum
        Zero = 0
    End Enum

    Public Enum DscOfflineTypeEnum
        Zero = 0
    End Enum

    Public Enum DscXMLLocationEnum
        Zero = 0
    End Enum

    ''' <summary>Refresh() sends 1.</summary>
    Public Enum RefreshType
        WrapperDefault = 1
    End Enum

    Public Enum NotificationType
        Zero = 0
    End Enum

    Public Enum ExportableConnectStringEnum
        Zero = 0
    End Enum

    ''' <summary>ExportXML() sends 0.</summary>
    Public Enum DscEncodingEnum
        WrapperDefault = 0
    End Enum

    Public Enum DscDropLocationEnum
        Zero = 0
    End Enum

    Public Enum DscDropTypeEnum
        Zero = 0
    End Enum

    Public Enum DscHyperlinkPartEnum
        Zero = 0
    End Enum

    Public Enum ProviderType
        Zero = 0
    End Enum

    Public Enum SectTypeEnum
        Zero = 0
    End Enum

    ''' <summary>Execute(recordsetName) sends 2.</summary>
    Public Enum DscFetchTypeEnum
        WrapperDefault = 2
    End Enum

    ' Objects the control hands out; the wrapper passes them through and uses no member.

    Public Class SchemaRowsources
    End Class

    Public Class SchemaRelationships
    End Class

    Public Class PageRowsources
    End Class

    Public Class RecordsetDefs
    End Class

    Public Class GroupLevels
    End Class

    Public Class GroupLevel
    End Class

    Public Class ElementExtensions
    End Class

    Public Class AllPageFields
    End Class

    Public Class Section
    End Class

    Public Class AllGroupingDefs
    End Class

    Public Class DataPages
    End Class

    Public Class SchemaDiagrams
    End Class

    Public Class DataConnectionInfo
    End Class

End Namespace
