-- The cogo_parcels table of the Real-Estate parcel database, as upload in Form1.vb writes it.
CREATE TABLE IF NOT EXISTS cogo_parcels (
    project_number     char(11) NOT NULL,
    parcel_number      char(16) NOT NULL,
    last_update_userid char(8),
    last_update_date   date,
    parcel_description text,
    PRIMARY KEY (project_number, parcel_number)
);
