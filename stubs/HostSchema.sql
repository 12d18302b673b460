-- Host tables: they stand in for tables of the host program that the host stand-in (stubs/Host)
-- uses itself, not the plug-in's SQL.

-- Document categories and their words (TORTERIO.BLL.FMDocuments; an existing entry stays)
CREATE TABLE DOC_CATEGORY (
    categoryid INT NOT NULL PRIMARY KEY,
    name NVARCHAR(100),
    folder NVARCHAR(100),
    plugin NVARCHAR(100)
);

CREATE TABLE DOC_WORD (
    categoryid INT NOT NULL,
    wid INT NOT NULL,
    folder NVARCHAR(100),
    PRIMARY KEY (categoryid, wid)
);

-- Process-manager events (TORTERIO.PM.Runtime.ClientInterface.PMClient)
CREATE TABLE PM_EVENT (
    id INTEGER PRIMARY KEY AUTOINCREMENT,
    plugin NVARCHAR(100),
    creator NVARCHAR(100),
    jahr INT,
    param NVARCHAR(255)
);

-- Plan references of asset elements (DOX.Framework.Core.DataElements.GetAssociatedPlans2HID)
CREATE TABLE DOX_PLANREF (
    REF_TYPE NVARCHAR(50),
    DWF_NAME NVARCHAR(255),
    RKV_ID NVARCHAR(100),
    HID NVARCHAR(255),
    HANDLE NVARCHAR(50)
);
