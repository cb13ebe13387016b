-- Flyers.mdb: the objects of each layout, one row per label or picture, loaded on the Enter Data
-- step and written by Save as layout. The build makes the SQLite file beside the exe from this text.
CREATE TABLE tblLayoutObjects (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    LayoutPath TEXT COLLATE NOCASE,
    ObjName TEXT,
    ObjText TEXT,
    ObjXLoc INTEGER,
    ObjYLoc INTEGER,
    ObjWidth INTEGER,
    ObjHeight INTEGER,
    ObjFontSize REAL,
    ObjFontName TEXT,
    ObjFontStyle INTEGER,
    ObjForeColor TEXT,
    ObjBackColor TEXT,
    ObjImagePath TEXT,
    ObjRotateAngle REAL,
    ObjSizeMode INTEGER,
    ObjBringToFront INTEGER,
    ObjSequenceNo INTEGER,
    ObjAccessibleName TEXT,
    ObjTextAlign TEXT
);

INSERT INTO tblLayoutObjects (LayoutPath, ObjName, ObjText, ObjXLoc, ObjYLoc, ObjWidth, ObjHeight, ObjFontSize, ObjFontName, ObjFontStyle, ObjForeColor, ObjBackColor, ObjImagePath, ObjRotateAngle, ObjSizeMode, ObjBringToFront, ObjSequenceNo, ObjAccessibleName, ObjTextAlign) VALUES
('/Layouts/Business/Sale.jpg', 'label1', 'BIG SALE', 180, 40, 200, 40, 28, 'Arial', 1, '204,0,0', 'Transparent', '0', 0, 0, 1, 1, 'Title', '32'),
('/Layouts/Business/Sale.jpg', 'label2', 'This weekend only', 190, 420, 180, 25, 16, 'Arial', 0, 'Black', 'Transparent', '0', 0, 0, 1, 2, 'Subtitle', '32'),
('/Layouts/Business/Sale.jpg', 'pictureBox1', 'pictureBox1', 230, 180, 135, 135, 12, 'Arial', 0, 'ControlText', 'White', '/Pictures/Logo.jpg', 0, 1, 1, 3, 'Logo', ''),
('/Layouts/Business/Meeting.jpg', 'label1', 'TEAM MEETING', 200, 90, 220, 40, 24, 'Arial', 1, '0,0,128', 'Transparent', '0', 0, 0, 1, 1, 'Title', '32'),
('/Layouts/Business/Meeting.jpg', 'label2', 'Monday 9 am, room 4', 220, 420, 180, 25, 14, 'Arial', 0, 'Black', 'Transparent', '0', 0, 0, 1, 2, 'When', '32'),
('/Layouts/Business/Meeting.jpg', 'pictureBox1', 'pictureBox1', 60, 200, 135, 135, 12, 'Arial', 0, 'ControlText', 'White', '/Pictures/Logo.jpg', 0, 1, 1, 3, 'Logo', ''),
('/Layouts/Events/Party.jpg', 'label1', 'PARTY', 240, 60, 120, 40, 32, 'Arial', 1, '255,128,0', 'Transparent', '0', 0, 0, 1, 1, 'Title', '32'),
('/Layouts/Events/Party.jpg', 'pictureBox1', 'pictureBox1', 210, 200, 180, 180, 12, 'Arial', 0, 'ControlText', 'White', NULL, 0, 1, 1, 2, 'Photo', '');
