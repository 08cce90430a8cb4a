; Stand-in answers for a silent install of Demo Product
[InstallShield Silent]
Version=v7.00
File=Response File
