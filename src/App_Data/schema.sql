CREATE TABLE SiteLocations (
    SiteID INTEGER PRIMARY KEY,
    SiteLocation TEXT NOT NULL,
    InTransitKey TEXT NOT NULL,
    AllowedIPRanges TEXT,
    MaintenanceStart TEXT,
    MaintenanceFinish TEXT,
    PollFrequency INTEGER,
    GatewayURL TEXT,
    PurgeSessionRecordings INTEGER
);

CREATE TABLE SecurityAdminRoles (
    UserName TEXT NOT NULL,
    Role TEXT NOT NULL,
    PRIMARY KEY (UserName, Role)
);
