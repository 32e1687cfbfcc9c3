-- Mouse List v1 database schema: the tables and columns that the program's queries use.
-- Make a database with: sqlite3 DBMouselist.db < src/DBMouselist.sql
-- Dates are stored as yyyy-MM-dd text. Column order matters where the program reads by position.
CREATE TABLE user (id INTEGER PRIMARY KEY, name TEXT);
CREATE TABLE cumulative (id INTEGER PRIMARY KEY, motoricScore REAL, weight REAL, incontinence INTEGER, behavior INTEGER);
CREATE TABLE license (id INTEGER PRIMARY KEY, licenseNumber TEXT, critMotoricScore REAL, critWeight REAL, critIncontinence INTEGER, critBehavior INTEGER, cumMotoricScoreDay INTEGER, cumMotoricScore REAL, cumWeightDay INTEGER, cumWeight REAL, cumIncontinenceDay INTEGER, cumIncontinence INTEGER, cumBehaviorDay INTEGER, cumBehavior INTEGER, cumulative_id INTEGER REFERENCES cumulative(id));
CREATE TABLE subproject (id INTEGER PRIMARY KEY, subproject TEXT, MaxMiceNumber INTEGER, license_id INTEGER REFERENCES license(id));
CREATE TABLE genotype (id INTEGER PRIMARY KEY, genotype TEXT, genMod INTEGER);
CREATE TABLE genotypeForSubproject (subproject_id INTEGER REFERENCES subproject(id), genotype_id INTEGER REFERENCES genotype(id));
CREATE TABLE anasthesiaType (id INTEGER PRIMARY KEY, anasthesia TEXT);
CREATE TABLE postsurgeryAnalgesia (id INTEGER PRIMARY KEY, analgesia TEXT);
CREATE TABLE procedureType (id INTEGER PRIMARY KEY, procedure TEXT, anasthesiaType_id INTEGER REFERENCES anasthesiaType(id), postsurgeryAnalgesia_id INTEGER REFERENCES postsurgeryAnalgesia(id));
CREATE TABLE proceduresInSubprojects (procedure_id INTEGER REFERENCES procedureType(id), subproject_id INTEGER REFERENCES subproject(id));
CREATE TABLE termination (id INTEGER PRIMARY KEY, termination TEXT);
CREATE TABLE mouse (mouseAutoID INTEGER PRIMARY KEY, mouseNumber TEXT, experiment TEXT, dateOfBirth TEXT, dateOfDeath TEXT, genModified TEXT, genotype_id INTEGER REFERENCES genotype(id), subproject_id INTEGER REFERENCES subproject(id), user_id INTEGER REFERENCES user(id), termination_id INTEGER REFERENCES termination(id));
CREATE TABLE mouseScore (id INTEGER PRIMARY KEY, mouseAutoID_id INTEGER REFERENCES mouse(mouseAutoID), date TEXT, weight REAL, motoricScore REAL, incontinence INTEGER, behavior INTEGER, notes TEXT);
CREATE TABLE procedure (id INTEGER PRIMARY KEY, mouseAutoID_id INTEGER REFERENCES mouse(mouseAutoID), procedureType_id INTEGER REFERENCES procedureType(id), dateOfProcedure TEXT, notes TEXT, antagonist TEXT);
