-- 036_msCounter: the tables the licence client forms name (the adviser and disk names; the stored password).
CREATE TABLE IF NOT EXISTS Variable (Nombre TEXT, Texto TEXT, Disco TEXT);
CREATE TABLE IF NOT EXISTS datos (Password TEXT);
