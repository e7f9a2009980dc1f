/* The simulated board's two calls, shared by the driver stand-ins. */
void board_write(const unsigned char *data, int len);
int board_read(unsigned char *buf, int len);
