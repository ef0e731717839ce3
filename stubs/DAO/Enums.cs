// Stands in for the DAO 3.6 type library: the enums and constants the program names.
namespace DAO
{
    public enum DataTypeEnum
    {
        dbBoolean = 1, dbByte = 2, dbInteger = 3, dbLong = 4, dbCurrency = 5, dbSingle = 6,
        dbDouble = 7, dbDate = 8, dbBinary = 9, dbText = 10, dbLongBinary = 11, dbMemo = 12,
        dbGUID = 15, dbBigInt = 16, dbVarBinary = 17, dbChar = 18, dbNumeric = 19, dbDecimal = 20,
        dbFloat = 21, dbTime = 22, dbTimeStamp = 23
    }

    public enum RecordsetTypeEnum
    {
        dbOpenTable = 1, dbOpenDynaset = 2, dbOpenSnapshot = 4, dbOpenForwardOnly = 8, dbOpenDynamic = 16
    }

    public enum UpdateTypeEnum
    {
        dbUpdateRegular = 1, dbUpdateCurrentRecord = 2, dbUpdateBatch = 4
    }

    // The program names dbUpdateRegular through this enum as well (value 1, as in UpdateTypeEnum).
    public enum UpdateCriteriaEnum
    {
        dbUpdateRegular = 1
    }

    public enum DatabaseTypeEnum
    {
        dbVersion10 = 1, dbEncrypt = 2, dbDecrypt = 4, dbVersion11 = 8, dbVersion20 = 16,
        dbVersion30 = 32, dbVersion40 = 64, dbVersion120 = 128
    }

    public enum FieldAttributeEnum
    {
        dbFixedField = 1, dbVariableField = 2, dbAutoIncrField = 16, dbUpdatableField = 32,
        dbSystemField = 8192, dbHyperlinkField = 32768
    }
}
