/*
 * The values are explicit and not consecutive, so code must not depend on member order or ordinal
 * position.
 */
namespace SolidEdgeFramework {

    public enum AttributeTypeConstants {
        seByte = 16,
        seInteger = 2,
        seLong = 3,
        seSingle = 4,
        seDouble = 5,
        seCurrency = 6,
        seDate = 7,
        seStringANSI = 8,
        seStringUnicode = 64,
        seBoolean = 11,
    }
}
