-- The database of the Clone Security Group Permissions page. SiteID 0 is the Internal site, which has no row here.
CREATE TABLE SiteLocations (SiteID INTEGER PRIMARY KEY, SiteLocation TEXT NOT NULL);
CREATE TABLE SecurityGroups (SecurityGroupID INTEGER PRIMARY KEY, SecurityGroupName TEXT NOT NULL, SiteID INTEGER NOT NULL DEFAULT 0,
    ADSecurityGroup BOOLEAN NOT NULL DEFAULT 0, ADDomainNetBIOS TEXT);
CREATE TABLE SecurityAdminRoles (UserID TEXT NOT NULL, Role TEXT NOT NULL);
-- A security group holds one permission on a password list.
CREATE TABLE SecurityGroupPermissions (PasswordListID INTEGER NOT NULL, SecurityGroupID INTEGER NOT NULL,
    ADSecurityGroup BOOLEAN NOT NULL DEFAULT 0, Permission TEXT NOT NULL, UNIQUE (PasswordListID, SecurityGroupID));
CREATE TABLE AuditTrail (UserID TEXT, Description TEXT NOT NULL);
