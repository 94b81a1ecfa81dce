-- The branch database: the trade calendar and the procedure that the page searches it with.
CREATE DATABASE IF NOT EXISTS helpdesk;
CREATE USER IF NOT EXISTS 'helpdesk'@'localhost' IDENTIFIED BY 'helpdesk';
GRANT SELECT, EXECUTE ON helpdesk.* TO 'helpdesk'@'localhost';
USE helpdesk;

CREATE TABLE IF NOT EXISTS TradeCalendar (
    SystemId INT NOT NULL,
    ProductCode CHAR(2) NOT NULL,
    ProductType VARCHAR(50) NOT NULL,
    CalendarDate DATE NOT NULL,
    Title VARCHAR(200) NOT NULL,
    UserName VARCHAR(100) NOT NULL,
    AccountId INT NULL
);

DROP PROCEDURE IF EXISTS pr_hd_GetStdViewTradeCalendar;
DELIMITER //
CREATE PROCEDURE pr_hd_GetStdViewTradeCalendar(p_applicationId INT, p_productCode CHAR(2),
    p_FromDate DATE, p_ToDate DATE, p_AccountId INT)
BEGIN
    SELECT SystemId AS SYSTEMId, ProductType AS productType, CalendarDate AS calendarDate,
        Title AS title, UserName AS userName
    FROM TradeCalendar
    WHERE (p_applicationId IS NULL OR SystemId = p_applicationId)
        AND (p_productCode IS NULL OR ProductCode = p_productCode)
        AND (p_AccountId IS NULL OR AccountId = p_AccountId)
        AND CalendarDate BETWEEN p_FromDate AND p_ToDate
    ORDER BY CalendarDate, SystemId;
END //
DELIMITER ;
