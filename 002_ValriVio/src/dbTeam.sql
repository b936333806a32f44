-- dbTeam: the program's tables, as the managers in ValriVio.Core read and write them, and the rows
-- the program needs to start: states 1-5 as My.Settings names them, priorities in the order of the
-- priority images, the signed-in user, the active project (My.Settings.ProjectID 1), and the
-- category, display and team id 1 that new tasks and projects name by default.
CREATE TABLE [Categories] ([CategoryID] INTEGER IDENTITY(1,1) PRIMARY KEY, [Name] nvarchar(255));
CREATE TABLE [CostTypes] ([CostTypeID] INTEGER IDENTITY(1,1) PRIMARY KEY, [Name] nvarchar(255));
CREATE TABLE [Displays] ([DisplayID] INTEGER IDENTITY(1,1) PRIMARY KEY, [Description] nvarchar(4000), [Name] nvarchar(255));
CREATE TABLE [Expenses] ([ExpenseID] INTEGER IDENTITY(1,1) PRIMARY KEY, [Amount] float, [CostTypeID] int,
  [DateCreated] datetime, [DateStamp] datetime, [Name] nvarchar(255), [TaskID] int);
CREATE TABLE [Persons] ([PersonID] INTEGER IDENTITY(1,1) PRIMARY KEY, [Name] nvarchar(255));
CREATE TABLE [PersonTasks] ([PersonTaskID] INTEGER IDENTITY(1,1) PRIMARY KEY, [Name] nvarchar(255), [PersonID] int, [TaskID] int);
CREATE TABLE [PersonTeams] ([PersonTeamID] INTEGER IDENTITY(1,1) PRIMARY KEY, [Name] nvarchar(255), [PersonID] int, [TeamID] int);
CREATE TABLE [Priorities] ([PriorityID] INTEGER IDENTITY(1,1) PRIMARY KEY, [Name] nvarchar(255));
CREATE TABLE [Projects] ([ProjectID] INTEGER IDENTITY(1,1) PRIMARY KEY, [DateCreated] datetime, [Datestamp] datetime,
  [Description] nvarchar(4000), [DisplayID] int, [FileUrl] nvarchar(1000), [IsArchived] bit, [IsDeleted] bit,
  [LastModified] datetime, [Name] nvarchar(255), [TeamID] int);
CREATE TABLE [States] ([StateID] INTEGER IDENTITY(1,1) PRIMARY KEY, [Name] nvarchar(255));
CREATE TABLE [TaskFiles] ([TaskFileID] INTEGER IDENTITY(1,1) PRIMARY KEY, [FileURL] nvarchar(1000), [Name] nvarchar(255), [TaskID] int);
CREATE TABLE [Tasks] ([TaskID] INTEGER IDENTITY(1,1) PRIMARY KEY, [CategoryID] int, [Comments] nvarchar(4000),
  [DateCompleted] datetime, [DateModified] datetime, [Datestamp] datetime, [Description] nvarchar(4000),
  [DueDate] datetime, [Duration] float, [EstimatedHours] float, [IsDeleted] bit, [Name] nvarchar(255),
  [Number] nvarchar(50), [ParentID] int, [PriorityID] int, [Progress] float, [ProjectID] int, [Risk] int,
  [StartDate] datetime, [StateID] int, [Summary] nvarchar(1000), [UserID] int);
CREATE TABLE [Teams] ([TeamID] INTEGER IDENTITY(1,1) PRIMARY KEY, [Description] nvarchar(4000), [Name] nvarchar(255));
CREATE TABLE [Users] ([UserID] INTEGER IDENTITY(1,1) PRIMARY KEY, [DateStamp] datetime, [Email] nvarchar(255),
  [FullName] nvarchar(255), [IsAdministrator] bit, [IsLocked] bit, [Name] nvarchar(50), [Password] nvarchar(50));

INSERT INTO [Categories] ([Name]) VALUES ('General');
INSERT INTO [Displays] ([Description], [Name]) VALUES ('', 'Default');
INSERT INTO [Teams] ([Description], [Name]) VALUES ('', 'My Team');
INSERT INTO [States] ([Name]) VALUES ('Open'), ('Closed'), ('Deferred'), ('In Progress'), ('Completed');
INSERT INTO [Priorities] ([Name]) VALUES ('Major'), ('Medium'), ('Minor');
INSERT INTO [Users] ([DateStamp], [Email], [FullName], [IsAdministrator], [IsLocked], [Name], [Password])
  VALUES ('2024-01-01 00:00:00', 'admin@example.com', 'Administrator', 'True', 'False', 'admin', 'admin');
INSERT INTO [Projects] ([DateCreated], [Datestamp], [Description], [DisplayID], [FileUrl], [IsArchived], [IsDeleted],
  [LastModified], [Name], [TeamID]) VALUES ('2024-01-01 00:00:00', '2024-01-01 00:00:00', '', 1, '', 'False', 'False', '2024-01-01 00:00:00', 'My Project', 1);
