/*
 * Gives fourteen built-in C# types, string included, the int codes 100001 to 100014. A second enum
 * holds a five-member numeric subset that reuses the same codes, so an int cast maps one enum to
 * the other.
 */
namespace SELNETOR.Constants
{
    public enum DataTypeConstant : int
    {
        booleanType = 100001,
        byteType = 100002,
        charType = 100003,
        decimalType = 100004,
        doubleType = 100005,
        floatType = 100006,
        integerType = 100007,
        longType = 100008,
        sbyteType = 100009,
        shortType = 100010,
        stringType = 100011,
        uintType = 100012,
        ulongType = 100013,
        ushortType = 100014,
    }

    public enum NumericalTypeConstant : int
    {
        /// <summary>
        /// Each member copies its DataTypeConstant code; for example, doubleType is 100005 in both
        /// enums.
        /// </summary>
        doubleType = (int)DataTypeConstant.doubleType,
        floatType = (int)DataTypeConstant.floatType,
        integerType = (int)DataTypeConstant.integerType,
        longType = (int)DataTypeConstant.longType,
        shortType = (int)DataTypeConstant.shortType,
    }
}
