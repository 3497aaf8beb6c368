/*
 * Each member has an explicit integer, so reordering the members leaves the values that are sent
 * unchanged.
 */
namespace SolidEdgeFramework {

    public enum BulkMigrationTypeConstants {
        igNoBulkMigration = 0,
        igTDMBulkMigration = 1,
        igProEBulkMigration = 2,
        igNX2DBulkMigration = 3,
        igMDTBulkMigration = 4,
        igSWBulkMigration = 5,
    }
}
