-- The Genesis database of the SQL Server stand-in, in SQLite: every table and column the stored
-- procedures and the Module, Security and Genesis services use, and the seed rows of a working start.
-- GUIDs are stored as lower-case text and declared UNIQUEIDENTIFIER, so they read back as Guid.

CREATE TABLE Module_Application (
    ApplicationId INT NOT NULL UNIQUE,
    ApplicationGuid UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    ApplicationName NVARCHAR COLLATE NOCASE,
    ApplicationDescription NVARCHAR,
    ApplicationOrder INT,
    ApplicationVisible BIT);

CREATE TABLE Module_File (
    FileId INT NOT NULL UNIQUE,
    FileGuid UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    ApplicationGuid UNIQUEIDENTIFIER,
    FileName NVARCHAR COLLATE NOCASE,
    FileDescription NVARCHAR,
    FilePath NVARCHAR,
    FileUrl NVARCHAR,
    FileTypeId INT,
    FileVersionMajor INT,
    FileVersionMinor INT,
    FileVersionBuild INT,
    FileVersionRevision INT,
    FileOrder INT);

CREATE TABLE Module_Command (
    CommandId INT NOT NULL UNIQUE,
    CommandGuid UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    FileGuid UNIQUEIDENTIFIER,
    CommandName NVARCHAR COLLATE NOCASE,
    CommandDescription NVARCHAR,
    CommandCode NVARCHAR,
    CommandType NVARCHAR);

CREATE TABLE Module_Ribbon (
    RibbonId INT NOT NULL UNIQUE,
    RibbonGuid UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    ApplicationGuid UNIQUEIDENTIFIER,
    RibbonName NVARCHAR COLLATE NOCASE,
    RibbonOrder INT);

CREATE TABLE Module_RibbonBar (
    RibbonBarId INT NOT NULL UNIQUE,
    RibbonBarGuid UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    RibbonGuid UNIQUEIDENTIFIER,
    RibbonBarName NVARCHAR COLLATE NOCASE,
    RibbonBarOrder INT);

CREATE TABLE Module_BarItem (
    BarItemId INT NOT NULL UNIQUE,
    BarItemGuid UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    RibbonBarGuid UNIQUEIDENTIFIER,
    ParentBarItemGuid UNIQUEIDENTIFIER,
    CommandGuid UNIQUEIDENTIFIER,
    BarItemName NVARCHAR COLLATE NOCASE,
    BarItemImage NVARCHAR,
    BarItemImageSize INT,
    BarItemTypeId INT,
    BarItemOrder INT);

CREATE TABLE Security_User (
    UserGuid UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    UserName NVARCHAR COLLATE NOCASE,
    Password NVARCHAR,
    Active BIT);

CREATE TABLE Security_UserRole (UserGuid UNIQUEIDENTIFIER, RoleGuid UNIQUEIDENTIFIER);
CREATE TABLE Security_ApplicationRole (ApplicationGuid UNIQUEIDENTIFIER, RoleGuid UNIQUEIDENTIFIER);
CREATE TABLE Security_CommandRole (CommandGuid UNIQUEIDENTIFIER, RoleGuid UNIQUEIDENTIFIER);
CREATE TABLE Security_RibbonRole (RibbonGuid UNIQUEIDENTIFIER, RoleGuid UNIQUEIDENTIFIER);
CREATE TABLE Security_RibbonBarRole (RibbonBarGuid UNIQUEIDENTIFIER, RoleGuid UNIQUEIDENTIFIER);

CREATE TABLE Security_Session (
    SessionGuid UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    UserGuid UNIQUEIDENTIFIER,
    ApplicationGuid UNIQUEIDENTIFIER,
    ProcessDateTime DATETIME NOT NULL DEFAULT (strftime('%Y-%m-%d %H:%M:%f', 'now')));

CREATE TABLE Security_SessionActivity (
    SessionActivityGuid UNIQUEIDENTIFIER NOT NULL PRIMARY KEY DEFAULT (lower(hex(randomblob(4)) || '-' || hex(randomblob(2)) || '-4' || substr(hex(randomblob(2)), 2) || '-' || substr('89ab', 1 + (abs(random()) % 4), 1) || substr(hex(randomblob(2)), 2) || '-' || hex(randomblob(6)))),
    SessionGuid UNIQUEIDENTIFIER,
    ProcessDateTime DATETIME NOT NULL DEFAULT (strftime('%Y-%m-%d %H:%M:%f', 'now')));

-- Users: Administrator (password Genesis) has the Administrators role; Guest has it too but is
-- inactive; Visitor is active with no role, so no application.
INSERT INTO Security_User VALUES ('11000000-0000-0000-0000-000000000001', 'Administrator', 'Genesis', 1);
INSERT INTO Security_User VALUES ('11000000-0000-0000-0000-000000000002', 'Guest', 'Guest', 0);
INSERT INTO Security_User VALUES ('11000000-0000-0000-0000-000000000003', 'Visitor', 'Visitor', 1);
-- Roles: 12...01 Administrators, 12...02 Reporters (held by nobody who can sign in).
INSERT INTO Security_UserRole VALUES ('11000000-0000-0000-0000-000000000001', '12000000-0000-0000-0000-000000000001');
INSERT INTO Security_UserRole VALUES ('11000000-0000-0000-0000-000000000002', '12000000-0000-0000-0000-000000000001');
INSERT INTO Security_UserRole VALUES ('11000000-0000-0000-0000-000000000002', '12000000-0000-0000-0000-000000000002');

INSERT INTO Module_Application VALUES (1, '21000000-0000-0000-0000-000000000001', 'Genesis Management', 'Manages the modules and security of the framework', 1, 1);
INSERT INTO Module_Application VALUES (2, '21000000-0000-0000-0000-000000000002', 'Genesis Reporting', 'Reports', 2, 1);

INSERT INTO Module_File VALUES (1, '22000000-0000-0000-0000-000000000001', '21000000-0000-0000-0000-000000000001', 'Genesis.Client.Host.dll', 'Common commands', '', '', 1, 1, 0, 0, 0, 1);
INSERT INTO Module_File VALUES (2, '22000000-0000-0000-0000-000000000002', '21000000-0000-0000-0000-000000000001', 'Genesis.Management.Commands.dll', 'Management commands', '', '', 1, 1, 0, 0, 0, 2);
INSERT INTO Module_File VALUES (3, '22000000-0000-0000-0000-000000000003', '21000000-0000-0000-0000-000000000002', 'Genesis.Reporting.dll', 'Report commands', '', '', 1, 2, 1, 3, 4, 1);

INSERT INTO Module_Command VALUES (1, '23000000-0000-0000-0000-000000000001', '22000000-0000-0000-0000-000000000001', 'Web Browser', 'This command shows the web browser', 'Common.WebBrowser.Show', 'Genesis.Client.Host.Commands.Common.ShowWebBrowser');
INSERT INTO Module_Command VALUES (2, '23000000-0000-0000-0000-000000000002', '22000000-0000-0000-0000-000000000002', 'User Search', 'Search for a user', 'Genesis.Management.Commands.Security.User.Search', 'Genesis.Management.Commands.Security.ShowUserSearch');
INSERT INTO Module_Command VALUES (3, '23000000-0000-0000-0000-000000000003', '22000000-0000-0000-0000-000000000002', 'Role Search', 'Search for a role', 'Genesis.Management.Commands.Security.Role.Search', 'Genesis.Management.Commands.Security.ShowRoleSearch');
INSERT INTO Module_Command VALUES (4, '23000000-0000-0000-0000-000000000004', '22000000-0000-0000-0000-000000000002', 'Application Search', 'Search for an application', 'Genesis.Management.Commands.Module.Application.Search', 'Genesis.Management.Commands.Module.ShowApplicationSearch');
INSERT INTO Module_Command VALUES (5, '23000000-0000-0000-0000-000000000005', '22000000-0000-0000-0000-000000000002', 'File Search', 'Search for a file', 'Genesis.Management.Commands.Module.File.Search', 'Genesis.Management.Commands.Module.ShowFileSearch');
INSERT INTO Module_Command VALUES (6, '23000000-0000-0000-0000-000000000006', '22000000-0000-0000-0000-000000000002', 'Command Search', 'Search for a command', 'Genesis.Management.Commands.Module.Command.Search', 'Genesis.Management.Commands.Module.ShowCommandSearch');
INSERT INTO Module_Command VALUES (7, '23000000-0000-0000-0000-000000000007', '22000000-0000-0000-0000-000000000002', 'Ribbon Search', 'Search for a ribbon', 'Genesis.Management.Commands.Module.Ribbon.Search', 'Genesis.Management.Commands.Module.ShowRibbonSearch');
INSERT INTO Module_Command VALUES (8, '23000000-0000-0000-0000-000000000008', '22000000-0000-0000-0000-000000000002', 'Ribbon Bar Search', 'Search for a ribbon bar', 'Genesis.Management.Commands.Module.RibbonBar.Search', 'Genesis.Management.Commands.Module.ShowRibbonBarSearch');
INSERT INTO Module_Command VALUES (9, '23000000-0000-0000-0000-000000000009', '22000000-0000-0000-0000-000000000002', 'Bar Item Search', 'Search for a bar item', 'Genesis.Management.Commands.Module.BarItem.Search', 'Genesis.Management.Commands.Module.ShowBarItemSearch');
INSERT INTO Module_Command VALUES (10, '23000000-0000-0000-0000-000000000010', '22000000-0000-0000-0000-000000000002', 'Session Search', 'Search for a session', 'Genesis.Management.Commands.Security.Session.Search', 'Genesis.Management.Commands.Security.ShowSessionSearch');
INSERT INTO Module_Command VALUES (11, '23000000-0000-0000-0000-000000000011', '22000000-0000-0000-0000-000000000003', 'Report', 'Shows a report', 'Genesis.Reporting.Report.Show', 'Genesis.Reporting.ShowReport');

INSERT INTO Module_Ribbon VALUES (1, '24000000-0000-0000-0000-000000000001', '21000000-0000-0000-0000-000000000001', 'Home', 1);
INSERT INTO Module_Ribbon VALUES (2, '24000000-0000-0000-0000-000000000002', '21000000-0000-0000-0000-000000000001', 'Management', 2);
INSERT INTO Module_Ribbon VALUES (3, '24000000-0000-0000-0000-000000000003', '21000000-0000-0000-0000-000000000001', 'Administration', 3);
INSERT INTO Module_Ribbon VALUES (4, '24000000-0000-0000-0000-000000000004', '21000000-0000-0000-0000-000000000002', 'Reports', 1);

INSERT INTO Module_RibbonBar VALUES (1, '25000000-0000-0000-0000-000000000001', '24000000-0000-0000-0000-000000000001', 'Browser', 1);
INSERT INTO Module_RibbonBar VALUES (2, '25000000-0000-0000-0000-000000000002', '24000000-0000-0000-0000-000000000002', 'Security', 1);
INSERT INTO Module_RibbonBar VALUES (3, '25000000-0000-0000-0000-000000000003', '24000000-0000-0000-0000-000000000002', 'Module', 2);
INSERT INTO Module_RibbonBar VALUES (4, '25000000-0000-0000-0000-000000000004', '24000000-0000-0000-0000-000000000002', 'Sessions', 3);
INSERT INTO Module_RibbonBar VALUES (5, '25000000-0000-0000-0000-000000000005', '24000000-0000-0000-0000-000000000004', 'Reports', 1);

-- Bar items; "Menus" (26...08) is a parent item holding the three menu searches.
INSERT INTO Module_BarItem VALUES (1, '26000000-0000-0000-0000-000000000001', '25000000-0000-0000-0000-000000000001', NULL, '23000000-0000-0000-0000-000000000001', 'Web Browser', '', 32, 1, 1);
INSERT INTO Module_BarItem VALUES (2, '26000000-0000-0000-0000-000000000002', '25000000-0000-0000-0000-000000000002', NULL, '23000000-0000-0000-0000-000000000002', 'Users', '', 32, 1, 1);
INSERT INTO Module_BarItem VALUES (3, '26000000-0000-0000-0000-000000000003', '25000000-0000-0000-0000-000000000002', NULL, '23000000-0000-0000-0000-000000000003', 'Roles', '', 32, 1, 2);
INSERT INTO Module_BarItem VALUES (4, '26000000-0000-0000-0000-000000000004', '25000000-0000-0000-0000-000000000003', NULL, '23000000-0000-0000-0000-000000000004', 'Applications', '', 32, 1, 1);
INSERT INTO Module_BarItem VALUES (5, '26000000-0000-0000-0000-000000000005', '25000000-0000-0000-0000-000000000003', NULL, '23000000-0000-0000-0000-000000000005', 'Files', '', 32, 1, 2);
INSERT INTO Module_BarItem VALUES (6, '26000000-0000-0000-0000-000000000006', '25000000-0000-0000-0000-000000000003', NULL, '23000000-0000-0000-0000-000000000006', 'Commands', '', 32, 1, 3);
INSERT INTO Module_BarItem VALUES (8, '26000000-0000-0000-0000-000000000008', '25000000-0000-0000-0000-000000000003', NULL, NULL, 'Menus', '', 32, 1, 4);
INSERT INTO Module_BarItem VALUES (7, '26000000-0000-0000-0000-000000000007', '25000000-0000-0000-0000-000000000003', '26000000-0000-0000-0000-000000000008', '23000000-0000-0000-0000-000000000007', 'Ribbons', '', 16, 1, 5);
INSERT INTO Module_BarItem VALUES (9, '26000000-0000-0000-0000-000000000009', '25000000-0000-0000-0000-000000000003', '26000000-0000-0000-0000-000000000008', '23000000-0000-0000-0000-000000000008', 'Ribbon Bars', '', 16, 1, 6);
INSERT INTO Module_BarItem VALUES (10, '26000000-0000-0000-0000-000000000010', '25000000-0000-0000-0000-000000000003', '26000000-0000-0000-0000-000000000008', '23000000-0000-0000-0000-000000000009', 'Bar Items', '', 16, 1, 7);
INSERT INTO Module_BarItem VALUES (11, '26000000-0000-0000-0000-000000000011', '25000000-0000-0000-0000-000000000004', NULL, '23000000-0000-0000-0000-000000000010', 'Sessions', '', 32, 1, 1);
INSERT INTO Module_BarItem VALUES (12, '26000000-0000-0000-0000-000000000012', '25000000-0000-0000-0000-000000000005', NULL, '23000000-0000-0000-0000-000000000011', 'Report', '', 32, 1, 1);

-- Administrators: the management application, its Home and Management ribbons, the Browser,
-- Security and Module bars and their nine commands; not Administration, Sessions or Session Search.
INSERT INTO Security_ApplicationRole VALUES ('21000000-0000-0000-0000-000000000001', '12000000-0000-0000-0000-000000000001');
INSERT INTO Security_RibbonRole VALUES ('24000000-0000-0000-0000-000000000001', '12000000-0000-0000-0000-000000000001');
INSERT INTO Security_RibbonRole VALUES ('24000000-0000-0000-0000-000000000002', '12000000-0000-0000-0000-000000000001');
INSERT INTO Security_RibbonBarRole VALUES ('25000000-0000-0000-0000-000000000001', '12000000-0000-0000-0000-000000000001');
INSERT INTO Security_RibbonBarRole VALUES ('25000000-0000-0000-0000-000000000002', '12000000-0000-0000-0000-000000000001');
INSERT INTO Security_RibbonBarRole VALUES ('25000000-0000-0000-0000-000000000003', '12000000-0000-0000-0000-000000000001');
INSERT INTO Security_CommandRole SELECT CommandGuid, '12000000-0000-0000-0000-000000000001' FROM Module_Command WHERE CommandId <= 9;
-- Reporters: the reporting application and all of it.
INSERT INTO Security_ApplicationRole VALUES ('21000000-0000-0000-0000-000000000002', '12000000-0000-0000-0000-000000000002');
INSERT INTO Security_RibbonRole VALUES ('24000000-0000-0000-0000-000000000004', '12000000-0000-0000-0000-000000000002');
INSERT INTO Security_RibbonBarRole VALUES ('25000000-0000-0000-0000-000000000005', '12000000-0000-0000-0000-000000000002');
INSERT INTO Security_CommandRole VALUES ('23000000-0000-0000-0000-000000000011', '12000000-0000-0000-0000-000000000002');
