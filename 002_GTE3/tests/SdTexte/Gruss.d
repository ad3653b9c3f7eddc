B_GivePlayerXP (XP_Ambient);
