-- The tables that the page, its nested view and the app's classes use; SQL Server and SQLite both take it.
CREATE TABLE PasswordGenerators (
    PasswordGeneratorID INT NOT NULL PRIMARY KEY,
    GeneratorName NVARCHAR(100) NOT NULL,
    GeneratorDescription NVARCHAR(255) NULL,
    PG_IncludeAlphaSpecial BIT NOT NULL,
    PG_LowerCaseChars BIT NOT NULL,
    PG_UpperCaseChars BIT NOT NULL,
    PG_NumericChars BIT NOT NULL,
    PG_SpecialChars BIT NOT NULL,
    PG_IncludeWordPhrases BIT NOT NULL,
    PG_MinLength SMALLINT NOT NULL,
    PG_MaxLength SMALLINT NOT NULL,
    PG_NumberOfWords SMALLINT NOT NULL
);

CREATE TABLE PasswordLists (
    PasswordListID INT NOT NULL PRIMARY KEY,
    PasswordList NVARCHAR(100) NOT NULL,
    Description NVARCHAR(255) NULL,
    ImageFileName NVARCHAR(100) NULL,
    PasswordGeneratorID INT NOT NULL,
    TreePath NVARCHAR(800) NULL,
    Folder BIT NOT NULL
);

CREATE TABLE SecurityAdministrators (
    UserID NVARCHAR(100) NOT NULL,
    Role NVARCHAR(100) NOT NULL
);

CREATE TABLE GridSettings (
    UserID NVARCHAR(100) NOT NULL,
    GridName NVARCHAR(100) NOT NULL,
    ScreenResolution NVARCHAR(50) NOT NULL,
    PageSize NVARCHAR(10) NOT NULL
);

INSERT INTO PasswordGenerators (PasswordGeneratorID, GeneratorName, GeneratorDescription, PG_IncludeAlphaSpecial, PG_LowerCaseChars, PG_UpperCaseChars, PG_NumericChars, PG_SpecialChars, PG_IncludeWordPhrases, PG_MinLength, PG_MaxLength, PG_NumberOfWords)
VALUES (1, 'Default Password Generator', 'The generator that password lists use by default', 1, 1, 1, 1, 1, 0, 12, 20, 0);
