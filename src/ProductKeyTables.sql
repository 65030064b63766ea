-- Tables that Generate Keys (frmGenerateKeys) reads and writes; nothing in the program creates them.
SET ANSI_NULLS ON
SET QUOTED_IDENTIFIER ON
CREATE TABLE [dbo].[PKBulkSource](
	[IDNumber] [int] NOT NULL,
	[Position1] [varchar](1) NULL,
	[Position2] [varchar](1) NULL,
	[Position3] [varchar](1) NULL,
	[Position4] [varchar](1) NULL,
	[Position5] [varchar](1) NULL,
	[Position6] [varchar](1) NULL,
	[Position7] [varchar](1) NULL,
	[Position8] [varchar](1) NULL,
	[Position9] [varchar](1) NULL,
	[Position10] [varchar](1) NULL,
	[Position11] [varchar](1) NULL,
	[Position12] [varchar](1) NULL,
	[Position13] [varchar](1) NULL,
	[Position14] [varchar](1) NULL,
	[Position15] [varchar](1) NULL,
	[Position16] [varchar](1) NULL,
 CONSTRAINT [PK_PKBulkSource] PRIMARY KEY CLUSTERED ([IDNumber] ASC)
) ON [PRIMARY]
CREATE TABLE [dbo].[PKKeyPositions](
	[IDNumber] [int] NOT NULL,
	[Position3] [varchar](1) NULL,
	[Position9] [varchar](1) NULL,
 CONSTRAINT [PK_PKKeyPositions] PRIMARY KEY CLUSTERED ([IDNumber] ASC)
) ON [PRIMARY]
CREATE TABLE [dbo].[ProductKeyListing](
	[IDNumber] [int] IDENTITY(1,1) NOT NULL,
	[ProductKey] [varchar](50) NULL,
	[iMenuOptions] [int] NULL,
 CONSTRAINT [PK_ProductKeyListing] PRIMARY KEY CLUSTERED ([IDNumber] ASC)
) ON [PRIMARY]
