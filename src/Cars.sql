-- The Cars database: the vehicles for hire and the customers renting them.
CREATE TABLE Vehicle (
    Inv_ID varchar(5) NOT NULL PRIMARY KEY,
    Manuf_Name varchar(50) NOT NULL,
    Model varchar(50) NOT NULL,
    CarSize varchar(2) NOT NULL
);

CREATE TABLE Customer (
    LName varchar(50) NOT NULL,
    FName varchar(50) NOT NULL,
    Phone varchar(50) NOT NULL PRIMARY KEY,
    Street varchar(50) NULL,
    City varchar(50) NULL,
    State varchar(50) NULL,
    Zip varchar(50) NULL,
    Inv_ID varchar(50) NOT NULL REFERENCES Vehicle (Inv_ID),
    Drivers_License varchar(50) NOT NULL,
    RentalDate datetime NOT NULL
);

INSERT INTO Vehicle (Inv_ID, Manuf_Name, Model, CarSize) VALUES ('A100', 'Ford', 'Focus', 'C');
INSERT INTO Vehicle (Inv_ID, Manuf_Name, Model, CarSize) VALUES ('B200', 'Toyota', 'Camry', 'M');
INSERT INTO Vehicle (Inv_ID, Manuf_Name, Model, CarSize) VALUES ('C300', 'Chevrolet', 'Tahoe', 'F');

INSERT INTO Customer (LName, FName, Phone, Street, City, State, Zip, Inv_ID, Drivers_License, RentalDate)
    VALUES ('Smith', 'Anna', '555-0101', '12 Oak St', 'Eureka', 'CA', '95501', 'A100', 'D1234567', '2026-11-02 09:30:00');
INSERT INTO Customer (LName, FName, Phone, Street, City, State, Zip, Inv_ID, Drivers_License, RentalDate)
    VALUES ('Jones', 'Brian', '555-0102', NULL, NULL, NULL, NULL, 'A100', 'D7654321', '2026-11-20 14:00:00');
INSERT INTO Customer (LName, FName, Phone, Street, City, State, Zip, Inv_ID, Drivers_License, RentalDate)
    VALUES ('Garcia', 'Carla', '555-0103', '8 Pine Ave', 'Arcata', 'CA', '95521', 'B200', 'D5550001', '2026-12-01 10:15:00');
