-- The tables of shortcut.mdb as ShortCut reads and writes them. The build makes shortcut.mdb in
-- the output folder from this file when it is not there yet, so a user's recipes survive a
-- rebuild. AUTOINCREMENT keeps ids from being reused, as Access AutoNumber does.
CREATE TABLE OPPINQ (
    id INTEGER PRIMARY KEY AUTOINCREMENT,
    Category TEXT,
    RecipeNotes TEXT,
    Typist TEXT,
    ProofReader TEXT,
    Uploaded TEXT
);
INSERT INTO OPPINQ (id, Category, RecipeNotes, Typist, ProofReader, Uploaded) VALUES (1, '', '', '', '', '');

CREATE TABLE CusCategory (
    id INTEGER PRIMARY KEY AUTOINCREMENT,
    CategoryID TEXT,
    Category TEXT
);

CREATE TABLE CusRecipes (
    id INTEGER PRIMARY KEY AUTOINCREMENT,
    Category INTEGER,
    Title TEXT,
    Subtitle TEXT,
    Subheading TEXT,
    Ingredients TEXT,
    Method TEXT,
    Submitter TEXT,
    RecipeNotes TEXT,
    Symbol TEXT,
    MultiPart TEXT,
    Sequency INTEGER
);

CREATE TABLE CusRecipeTemp (
    id INTEGER PRIMARY KEY AUTOINCREMENT,
    RecipeID INTEGER,
    Subheading TEXT,
    Ingredients TEXT,
    Method TEXT
);
