-- The shared database of password change requests, as SQLite makes it for the OleDb stand-in in
-- stubs/. Text columns are sized as the forms' parameters size them.
CREATE TABLE Requested (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    FullName VARCHAR(100),
    UserName VARCHAR(50),
    PhoneNumber VARCHAR(30),
    Details VARCHAR(100),
    Completed VARCHAR(3),
    LockedByADUser VARCHAR(100),
    WorkCompleted VARCHAR(100),
    CompletedByADUser VARCHAR(100),
    CompletedTime VARCHAR(50)
);
