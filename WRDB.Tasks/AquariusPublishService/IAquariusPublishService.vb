' Declares the client-side WCF service contract for a remote publishing service. The ServiceModel
' runtime turns its calls into SOAP messages through a channel factory or a client class.
' Operations come in pairs, one blocking and one returning a Task, and both members of a pair
' carry identical Action and ReplyAction values, so they send and expect the same message on the
' wire. The three session operations are routed under the IAQAuthSession contract name and the
' rest under IAquariusPublishService, so one proxy reaches both on a single endpoint. GetAuthToken
' alone takes plain string parameters; each other operation passes one request object and gets
' back a matching response object.
Namespace AquariusPublishService

    ''' <summary>
    ''' ConfigurationName is the key WCF uses to match an endpoint's contract setting in the
    ''' application configuration. Renaming the interface leaves that lookup intact as long as this
    ''' string stays the same, while changing the string breaks it unless the configuration changes
    ''' too. The GeneratedCode attribute marks the interface as tool output from
    ''' System.ServiceModel.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
     Global.System.ServiceModel.ServiceContractAttribute(ConfigurationName:="AquariusPublishService.IAquariusPublishService")>
    Public Interface IAquariusPublishService

        ''' <summary>
        ''' The server dispatches on the Action value, not on the .NET method name, so this call
        ''' reaches the IAQAuthSession operation even though it sits in this interface. The password
        ''' argument is sent exactly as passed, so any encoding its name calls for must be applied
        ''' by the caller, and the token comes back as a plain string.
        ''' </summary>
        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAQAuthSession/GetAuthToken", ReplyAction:="http://tempuri.org/IAQAuthSession/GetAuthTokenResponse")>
        Function GetAuthToken(ByVal user As String, ByVal encodedPassword As String) As String

        ''' <summary>
        ''' The Async suffix and the Task(Of String) return let WCF treat this as the task-based
        ''' form of GetAuthToken. Because it shares the same Action, the server sees one operation,
        ''' and a caller uses either form for a given request, not both.
        ''' </summary>
        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAQAuthSession/GetAuthToken", ReplyAction:="http://tempuri.org/IAQAuthSession/GetAuthTokenResponse")>
        Function GetAuthTokenAsync(ByVal user As String, ByVal encodedPassword As String) As Global.System.Threading.Tasks.Task(Of String)

        ''' <summary>
        ''' Arguments travel inside a request object instead of loose parameters, so whatever
        ''' identifies the connection must be set on that object before the call. The answer is read
        ''' from the returned response object.
        ''' </summary>
        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAQAuthSession/IsConnectionValid", ReplyAction:="http://tempuri.org/IAQAuthSession/IsConnectionValidResponse")>
        Function IsConnectionValid(ByVal request As IsConnectionValidRequest) As IsConnectionValidResponse

        ''' <summary>
        ''' Task-based twin of IsConnectionValid, sent with the same Action. Awaiting it frees the
        ''' calling thread during the round trip, and a server fault is raised through the task.
        ''' </summary>
        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAQAuthSession/IsConnectionValid", ReplyAction:="http://tempuri.org/IAQAuthSession/IsConnectionValidResponse")>
        Function IsConnectionValidAsync(ByVal request As IsConnectionValidRequest) As Global.System.Threading.Tasks.Task(Of IsConnectionValidResponse)

        ''' <summary>
        ''' Like the other two session operations, this is routed under IAQAuthSession. An interface
        ''' schedules nothing, so a caller that wants the session kept open has to invoke it itself.
        ''' </summary>
        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAQAuthSession/KeepConnectionAlive", ReplyAction:="http://tempuri.org/IAQAuthSession/KeepConnectionAliveResponse")>
        Function KeepConnectionAlive(ByVal request As KeepConnectionAliveRequest) As KeepConnectionAliveResponse

        ''' <summary>
        ''' Same Action as KeepConnectionAlive, so a non-blocking caller gets the identical server
        ''' operation.
        ''' </summary>
        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAQAuthSession/KeepConnectionAlive", ReplyAction:="http://tempuri.org/IAQAuthSession/KeepConnectionAliveResponse")>
        Function KeepConnectionAliveAsync(ByVal request As KeepConnectionAliveRequest) As Global.System.Threading.Tasks.Task(Of KeepConnectionAliveResponse)

        ''' <summary>
        ''' From here on the actions sit under the IAquariusPublishService contract name rather than
        ''' IAQAuthSession. The results come back wrapped in the response type, so callers read them
        ''' through that type's members.
        ''' </summary>
        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetParameterList", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetParameterListResponse")>
        Function GetParameterList(ByVal request As GetParameterListRequest) As GetParameterListResponse

        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetParameterList", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetParameterListResponse")>
        Function GetParameterListAsync(ByVal request As GetParameterListRequest) As Global.System.Threading.Tasks.Task(Of GetParameterListResponse)

        ''' <summary>
        ''' The flag, grade and approval lookups below have the same request-in, response-out shape
        ''' as GetParameterList. Code that fetches one list can be adapted to another by swapping
        ''' the request and response pair and the method called.
        ''' </summary>
        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetFlagList", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetFlagListResponse")>
        Function GetFlagList(ByVal request As GetFlagListRequest) As GetFlagListResponse

        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetFlagList", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetFlagListResponse")>
        Function GetFlagListAsync(ByVal request As GetFlagListRequest) As Global.System.Threading.Tasks.Task(Of GetFlagListResponse)

        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetGradeList", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetGradeListResponse")>
        Function GetGradeList(ByVal request As GetGradeListRequest) As GetGradeListResponse

        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetGradeList", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetGradeListResponse")>
        Function GetGradeListAsync(ByVal request As GetGradeListRequest) As Global.System.Threading.Tasks.Task(Of GetGradeListResponse)

        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetApprovalList", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetApprovalListResponse")>
        Function GetApprovalList(ByVal request As GetApprovalListRequest) As GetApprovalListResponse

        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetApprovalList", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetApprovalListResponse")>
        Function GetApprovalListAsync(ByVal request As GetApprovalListRequest) As Global.System.Threading.Tasks.Task(Of GetApprovalListResponse)

        ''' <summary>
        ''' Each request type here is distinct, so a request object built for one operation cannot
        ''' be passed to another, even when two operations look alike.
        ''' </summary>
        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetPublishViewList", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetPublishViewListResponse")>
        Function GetPublishViewList(ByVal request As GetPublishViewListRequest) As GetPublishViewListResponse

        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetPublishViewList", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetPublishViewListResponse")>
        Function GetPublishViewListAsync(ByVal request As GetPublishViewListRequest) As Global.System.Threading.Tasks.Task(Of GetPublishViewListResponse)

        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetDataSetsList", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetDataSetsListResponse")>
        Function GetDataSetsList(ByVal request As GetDataSetsListRequest) As GetDataSetsListResponse

        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetDataSetsList", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetDataSetsListResponse")>
        Function GetDataSetsListAsync(ByVal request As GetDataSetsListRequest) As Global.System.Threading.Tasks.Task(Of GetDataSetsListResponse)

        ''' <summary>
        ''' The data, raw data and resampled time-series reads share a shape but have separate
        ''' Actions, so the server treats them as different operations. The method chosen decides
        ''' which one runs, not a setting inside a shared request.
        ''' </summary>
        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetTimeSeriesData", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetTimeSeriesDataResponse")>
        Function GetTimeSeriesData(ByVal request As GetTimeSeriesDataRequest) As GetTimeSeriesDataResponse

        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetTimeSeriesData", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetTimeSeriesDataResponse")>
        Function GetTimeSeriesDataAsync(ByVal request As GetTimeSeriesDataRequest) As Global.System.Threading.Tasks.Task(Of GetTimeSeriesDataResponse)

        ''' <summary>
        ''' Same request-wrapping rule as GetTimeSeriesData, but a separate Action and separate
        ''' request and response types.
        ''' </summary>
        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetTimeSeriesRawData", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetTimeSeriesRawDataResponse")>
        Function GetTimeSeriesRawData(ByVal request As GetTimeSeriesRawDataRequest) As GetTimeSeriesRawDataResponse

        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetTimeSeriesRawData", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetTimeSeriesRawDataResponse")>
        Function GetTimeSeriesRawDataAsync(ByVal request As GetTimeSeriesRawDataRequest) As Global.System.Threading.Tasks.Task(Of GetTimeSeriesRawDataResponse)

        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetTimeSeriesDataResampled", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetTimeSeriesDataResampledResponse")>
        Function GetTimeSeriesDataResampled(ByVal request As GetTimeSeriesDataResampledRequest) As GetTimeSeriesDataResampledResponse

        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetTimeSeriesDataResampled", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetTimeSeriesDataResampledResponse")>
        Function GetTimeSeriesDataResampledAsync(ByVal request As GetTimeSeriesDataResampledRequest) As Global.System.Threading.Tasks.Task(Of GetTimeSeriesDataResampledResponse)

        ''' <summary>
        ''' The rating-curve listing and the three rating-table operations after it each have their
        ''' own Action and their own request type. Switching between them means building a different
        ''' request object, not changing a field on one.
        ''' </summary>
        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetRatingCurveList", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetRatingCurveListResponse")>
        Function GetRatingCurveList(ByVal request As GetRatingCurveListRequest) As GetRatingCurveListResponse

        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetRatingCurveList", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetRatingCurveListResponse")>
        Function GetRatingCurveListAsync(ByVal request As GetRatingCurveListRequest) As Global.System.Threading.Tasks.Task(Of GetRatingCurveListResponse)

        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetRatingTableAsCsvByIdentifier", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetRatingTableAsCsvByIdentifierResponse")>
        Function GetRatingTableAsCsvByIdentifier(ByVal request As GetRatingTableAsCsvByIdentifierRequest) As GetRatingTableAsCsvByIdentifierResponse

        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetRatingTableAsCsvByIdentifier", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetRatingTableAsCsvByIdentifierResponse")>
        Function GetRatingTableAsCsvByIdentifierAsync(ByVal request As GetRatingTableAsCsvByIdentifierRequest) As Global.System.Threading.Tasks.Task(Of GetRatingTableAsCsvByIdentifierResponse)

        ''' <summary>
        ''' The blocking and Task forms of GetRatingTable share one Action, just as the
        ''' identifier-based form above does with its own pair, so the two rating-table reads never
        ''' collide on the server.
        ''' </summary>
        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetRatingTable", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetRatingTableResponse")>
        Function GetRatingTable(ByVal request As GetRatingTableRequest) As GetRatingTableResponse

        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetRatingTable", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetRatingTableResponse")>
        Function GetRatingTableAsync(ByVal request As GetRatingTableRequest) As Global.System.Threading.Tasks.Task(Of GetRatingTableResponse)

        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetRatingTableExtension", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetRatingTableExtensionResponse")>
        Function GetRatingTableExtension(ByVal request As GetRatingTableExtensionRequest) As GetRatingTableExtensionResponse

        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetRatingTableExtension", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetRatingTableExtensionResponse")>
        Function GetRatingTableExtensionAsync(ByVal request As GetRatingTableExtensionRequest) As Global.System.Threading.Tasks.Task(Of GetRatingTableExtensionResponse)

        ''' <summary>
        ''' The template list and report data operations follow the same pairing, and each pair
        ''' shares one Action.
        ''' </summary>
        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetTemplateList", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetTemplateListResponse")>
        Function GetTemplateList(ByVal request As GetTemplateListRequest) As GetTemplateListResponse

        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetTemplateList", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetTemplateListResponse")>
        Function GetTemplateListAsync(ByVal request As GetTemplateListRequest) As Global.System.Threading.Tasks.Task(Of GetTemplateListResponse)

        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetReportData", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetReportDataResponse")>
        Function GetReportData(ByVal request As GetReportDataRequest) As GetReportDataResponse

        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetReportData", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetReportDataResponse")>
        Function GetReportDataAsync(ByVal request As GetReportDataRequest) As Global.System.Threading.Tasks.Task(Of GetReportDataResponse)

        ''' <summary>
        ''' GetLocations and GetLocationsByFolderId are separate server operations with separate
        ''' request types. Which lookup runs depends on the method called.
        ''' </summary>
        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetLocations", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetLocationsResponse")>
        Function GetLocations(ByVal request As GetLocationsRequest) As GetLocationsResponse

        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetLocations", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetLocationsResponse")>
        Function GetLocationsAsync(ByVal request As GetLocationsRequest) As Global.System.Threading.Tasks.Task(Of GetLocationsResponse)

        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetLocationsByFolderId", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetLocationsByFolderIdResponse")>
        Function GetLocationsByFolderId(ByVal request As GetLocationsByFolderIdRequest) As GetLocationsByFolderIdResponse

        ''' <summary>
        ''' To add an operation to this contract, declare both forms with one shared Action and
        ''' ReplyAction. If the endpoint does not support that Action, the call fails with a fault
        ''' instead of reaching any handler.
        ''' </summary>
        <Global.System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetLocationsByFolderId", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetLocationsByFolderIdResponse")>
        Function GetLocationsByFolderIdAsync(ByVal request As GetLocationsByFolderIdRequest) As Global.System.Threading.Tasks.Task(Of GetLocationsByFolderIdResponse)

    End Interface

End Namespace
