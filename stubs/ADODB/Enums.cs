// Stand-in for ADODB (msado15.dll COM interop): the enums the program uses, with ADO's numeric values
// (many callers pass the raw numbers).
namespace ADODB
{
    public enum CursorTypeEnum { adOpenUnspecified = -1, adOpenForwardOnly = 0, adOpenKeyset = 1, adOpenDynamic = 2, adOpenStatic = 3 }

    public enum LockTypeEnum { adLockUnspecified = -1, adLockReadOnly = 1, adLockPessimistic = 2, adLockOptimistic = 3, adLockBatchOptimistic = 4 }

    public enum CursorLocationEnum { adUseNone = 1, adUseServer = 2, adUseClient = 3 }

    public enum ObjectStateEnum { adStateClosed = 0, adStateOpen = 1 }

    /// <summary>
    /// Only two of ADO's command types are defined here; ADO also has adCmdTable, adCmdStoredProc
    /// and others.
    /// </summary>
    public enum CommandTypeEnum { adCmdUnspecified = -1, adCmdText = 1 }

    public enum ParameterDirectionEnum { adParamUnknown = 0, adParamInput = 1 }

    public enum EditModeEnum { adEditNone = 0, adEditInProgress = 1, adEditAdd = 2, adEditDelete = 4 }

    public enum FieldAttributeEnum { adFldMayDefer = 2, adFldUpdatable = 4, adFldUnknownUpdatable = 8, adFldFixed = 16, adFldIsNullable = 32, adFldMayBeNull = 64 }

    public enum DataTypeEnum
    {
        adEmpty = 0, adSmallInt = 2, adInteger = 3, adSingle = 4, adDouble = 5, adCurrency = 6, adDate = 7,
        adBoolean = 11, adTinyInt = 16, adUnsignedTinyInt = 17, adBigInt = 20, adBinary = 128, adNumeric = 131, adDBDate = 133,
        adDBTime = 134, adDBTimeStamp = 135, adVarChar = 200, adLongVarChar = 201, adVarWChar = 202, adLongVarWChar = 203
    }
}
